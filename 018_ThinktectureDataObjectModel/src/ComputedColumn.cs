using System;
using System.Linq;

namespace Thinktecture.DataObjectModel
{
	/// <summary>
	/// A computed column definition. This represents a field that is not part of a <see cref="DataObject"/> definition but a column in the view.
	/// </summary>
	/// <remarks>Instances of this class should only be fetched from <see cref="ComputedColumnCollection.Add(ComputedColumn)"/> or <see cref="ComputedColumnCollection.Add(string,Type,Func{object,object})"/>. Do not use the constructor directly!</remarks>
	public class ComputedColumn
	{
		/// <summary>
		/// Initializes a new instance of the <see cref="ComputedColumn"/> class.
		/// </summary>
		/// <param name="columnName">Name of the column.</param>
		/// <param name="itemType">Type of the item.</param>
		/// <param name="function">The function.</param>
		/// <remarks>Instances of this class should only be fetched from <see cref="ComputedColumnCollection.Add(ComputedColumn)"/> or <see cref="ComputedColumnCollection.Add(string,Type,Func{object,object})"/>. Do not use the constructor directly!</remarks>
		public ComputedColumn(string columnName, Type itemType, Func<object, object> function)
		{
			ColumnName = columnName;
			ItemType = itemType;
			Function = function;
		}

		/// <summary>
		/// Gets the name of the column.
		/// </summary>
		/// <value>
		/// The name of the column.
		/// </value>
		public string ColumnName { get; private set; }
		/// <summary>
		/// Gets the type of the item.
		/// </summary>
		/// <value>
		/// The type of the item.
		/// </value>
		public Type ItemType { get; private set; }
		/// <summary>
		/// Gets the function.
		/// </summary>
		/// <value>
		/// The function.
		/// </value>
		public Func<object, object> Function { get; private set; }

		/// <summary>
		/// Runs the user function on one data row each time it is asked; nothing is cached, so the
		/// function should be cheap and side-effect free.
		/// </summary>
		internal object GetValue(object item)
		{
			// Exceptions thrown by the function reach the caller unchanged.
			return Function.Invoke(item);
		}
	}
}
