/*
 * Collects IDs either from the grid's selected rows or, when too few rows are selected, from every
 * persistent object that matches the grid's active filter, queried through the given unit of work.
 * A separate helper loads a view's stored layout XML into a temporary grid control, reads back its
 * filter string, and returns an empty string on failure.
 */
using DevExpress.Xpo;
using DevExpress.XtraGrid.Views.Grid;
using Elledex.Core.Items;
using System;
using System.Collections.Generic;
using static Elledex.Core.Configuration.Views;
using Microsoft.VisualBasic.CompilerServices;
using System.Drawing.Design;
using System.Linq;

namespace Elledex.Core
{
    public static partial class GridViewExtensions {
		
		public static IEnumerable<string> GetSelectedOrFilteredOITaskIDs<T>(GridView view, UnitOfWork uow, int minCount = 2) where T : XPOBaseItem
		{
			IEnumerable<string> taskIDs;
			// With the default minCount of 2, a single selected row is not enough, so the whole
			// filtered set is used.
			if (view.SelectedRowsCount < minCount)
			{
				using (XPCollection<XPOActivity> col = new XPCollection<XPOActivity>(uow))
				{
					// The grid's active filter criteria are applied to the persistent query, so
					// records the view filters out are not included.
					col.Filter = view.ActiveFilterCriteria;
					taskIDs = (from c in col
							   select c.OITaskID)
							   .ToList();
				}
			}
			else
			{
				// The selected rows' IDs are read by their row handles, and empty IDs are
				// dropped.
				taskIDs = (from r in view.GetSelectedRows() select view.GetRowCellValue(r, "OITASKID") as string).Where(x => !x.IsEmpty()).ToList();
			}
			return taskIDs;
		}
		/// <summary>
		/// Makes the same choice between selection and filter as the task variant, but queries
		/// objects of type T and reads the OIContactID column.
		/// </summary>
		public static IEnumerable<string> GetSelectedOrFilteredOIContactIDs<T>(this GridView view, UnitOfWork uow, int minCount = 2) where T : XPOBaseItem
		{
			IEnumerable<string> ids;
			if (view.SelectedRowsCount < minCount)
			{
				using (XPCollection<T> col = new XPCollection<T>(uow))
				{
					col.Filter = view.ActiveFilterCriteria;
					ids = (from c in col select c.OIContactID).ToList();
				}
			}
			else
			{
				ids = (from r in view.GetSelectedRows() select view.GetRowCellValue(r, "OIContactID") as string).Where(x => !x.IsEmpty()).ToList();
			}
			return ids;
		}				
		public static string GetViewFilter(this View obj)
		{
			try
			{
				// The temporary grid control only hosts the restored layout and is disposed when
				// the block exits.
				using (DevExpress.XtraGrid.GridControl control = new DevExpress.XtraGrid.GridControl())
				{
					control.ForceInitialize();
					var mainView = control.MainView;
					if (mainView != null)
					{
						// Restoring the XML layout applies the filter it saved to the main view.
						RestoreLayoutFromXmlString(mainView, obj.XML, false);
					}
				
					return control.MainView.CastTo<DevExpress.XtraGrid.Views.Base.ColumnView>().ActiveFilterString;
				}
			}
			catch (Exception ex)
			{
				// Errors are recorded through ex.Save, and the method then returns an empty
				// string.
				ProjectData.SetProjectError(ex);
				ex.Save("");
				ProjectData.ClearProjectError();
			}
			return "";
		}
	}
}
