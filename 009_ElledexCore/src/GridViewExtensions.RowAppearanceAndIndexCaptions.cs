/*
 * Sets up DevExpress grid views by adding hidden columns, giving focused and selected rows
 * translucent blue tints, adding a row-coloring rule that matches text in four fields, and
 * applying configured captions to columns. The methods share no state and can be called in any
 * order.
 */
using System;
using System.Drawing;
using System.Text.RegularExpressions;
using DevExpress.Utils;
using DevExpress.XtraGrid;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Views.Base;
using DevExpress.XtraGrid.Views.Grid;

namespace Elledex.Core
{
	public static partial class GridViewExtensions
	{
		public static GridColumn AddColumnAndHide(GridView view, string fieldName)
		{
			// Reuses an existing column for the field rather than adding a duplicate, so repeated
			// calls are harmless.
			GridColumn gridColumn = view.Columns.ColumnByFieldName(fieldName);
			if (gridColumn == null)
			{
				gridColumn = view.Columns.AddField(fieldName);
			}
			gridColumn.Visible = false;
			return gridColumn;
		}

		public static void LoadRowAppearance(this GridView obj)
		{
			// Alpha values of 20 to 30 out of 255 keep the blue a faint tint.
			obj.Appearance.FocusedRow.BackColor = Color.FromArgb(30, 0, 0, 240);
			obj.Appearance.SelectedRow.BackColor = Color.FromArgb(20, 0, 0, 240);
			obj.Appearance.HideSelectionRow.BackColor = Color.FromArgb(23, 0, 0, 240);
			obj.OptionsSelection.EnableAppearanceFocusedCell = true;
			obj.OptionsSelection.EnableAppearanceFocusedRow = true;
		}

		public static void AddActivityEntryExpressionRule(GridView obj, string expressionText, int colorID)
		{
			// Adds no rule for blank text or a zero color.
			if (!(StringExtensions.IsEmptyOrWhiteSpace(expressionText) | colorID == 0))
			{
				expressionText = expressionText.Trim();
				if (expressionText.StartsWith("(#"))
				{
					// Strips every "(#word)" token, so "(#Tag) urgent" becomes " urgent", with the
					// leading space kept.
					expressionText = Regex.Replace(expressionText, "\\(#(?'propName'\\w+)\\)", "", RegexOptions.None);
				}
				GridFormatRuleCollection gridFormatRuleCollection = obj.FormatRules;
				AppearanceDefault formatInfo = new AppearanceDefault();
				formatInfo.BackColor = Color.FromArgb(colorID);
				// Doubling single quotes escapes them inside the criteria string literals.
				gridFormatRuleCollection.AddExpressionRule(null, formatInfo, "Contains([SimpleText], '{0}') OR Contains([SpecialFeature], '{0}') OR Contains([DataContent], '{0}') OR Contains([MailingType], '{0}')".FormatWith(expressionText.Replace("'", "''"))).ApplyToRow = true;
			}
		}

		public static void LoadIndexCaptions(ColumnView view)
		{
			try
			{
				// Any error is swallowed, and a failure on one entry does not stop the others.
				Common.OIConfig.Documents.Index.ForEach(delegate (Elledex.Core.Configuration.Config.DocumentConfig.IndexConfig configIndex)
				{
					try
					{
						// Matches on the column Name, not its field name.
						GridColumn gridColumn = view.Columns.ColumnByName(configIndex.Name);
						if (gridColumn != null)
						{
							gridColumn.Caption = configIndex.Text;
						}
					}
					catch (Exception)
					{
					}
				});
			}
			catch (Exception)
			{
			}
		}
	}
}
