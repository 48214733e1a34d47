using System;
using System.Collections.Generic;
using System.Linq;

namespace Thinktecture.DataObjectModel
{
	/// <summary>
	/// Represents a <see cref="List{T}"/> that holds <see cref="ComputedColumn"/>s.
	/// </summary>
	public class ComputedColumnCollection : List<ComputedColumn>
	{
		internal ComputedColumnCollection(IDataObjectView view)
		{
			View = view;
		}

		private IDataObjectView View { get; set; }

		/// <summary>
		/// Adds the specified col.
		/// </summary>
		/// <param name="col">The col.</param>
		public new void Add(ComputedColumn col)
		{
			// The column is stored first and then registered under its name in the view's column
			// attributes, so both collections stay in step.
			base.Add(col);

			View.ColumnAttributes.Add(col.ColumnName);
		}

		/// <summary>
		/// Adds a new <see cref="ComputedColumn"/> using the specified <paramref name="columnName"/>, <paramref name="itemType"/> and <paramref name="function"/>.
		/// </summary>
		/// <param name="columnName">Name of the column.</param>
		/// <param name="itemType">The type of the items.</param>
		/// <param name="function">The function that returns a value for every data row.</param>
		/// <returns></returns>
		/// <remarks>
		/// Example:
		/// myView.CalculatedColumns.Add("Key", typeof(string), (row) => row.SomeProperty == null ? "<null>" : row.SomeProperty.ToString());
		/// </remarks>
		public ComputedColumn Add(string columnName, Type itemType, Func<object, object> function)
		{
			var obj = new ComputedColumn(columnName, itemType, function);
			// Goes through the new Add overload above, so the column name is also registered with
			// the view.
			Add(obj);
			return obj;
		}

		/// <summary>
		/// Removes the at the specified index.
		/// </summary>
		/// <param name="index">The index.</param>
		public new void RemoveAt(int index)
		{
			// The column is read before removal because its name is needed afterwards to find the
			// matching attribute entry.
			var col = this[index];

			base.RemoveAt(index);

			// Looks up the attribute by the column name; this depends on the name being unchanged
			// since Add registered it.
			View.ColumnAttributes.Remove(View.ColumnAttributes[col.ColumnName]);
		}

		/// <summary>
		/// Removes a range.
		/// </summary>
		/// <param name="from">From.</param>
		/// <param name="to">To.</param>
		/// <remarks>Not implemented at the moment.</remarks>
		public new void RemoveRange(int from, int to)
		{
		}
	}
}
