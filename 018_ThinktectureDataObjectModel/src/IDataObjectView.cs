using System;
using System.Collections.Generic;
using System.ComponentModel;

namespace Thinktecture.DataObjectModel
{
	/// <summary>
	/// A default data view that will act as a "wrapper" around a <see cref="DataObjectList{TItem}"/>.
	/// </summary>
	/// <seealso cref="System.ComponentModel.IBindingListView"/>
	public interface IDataObjectView : IBindingListView, ITypedList
	{
		/// <summary>
		/// Gets the underlying list.
		/// </summary>
		/// <value>The underlying list.</value>
		IDataObjectProxyList List { get; }
		/// <summary>
		/// Gets the column attributes collection.
		/// </summary>
		/// <value>The column attributes.</value>
		DisplayAttributeInfoCollection ColumnAttributes { get; }
		/// <summary>
		/// Sets the ordinal positioning fof the columns.
		/// </summary>
		/// <param name="columns">The columns.</param>
		void SetOrdinal(params string[] columns);

		/// <summary>
		/// Gets the calculated columns.
		/// </summary>
		/// <value>The calculated columns.</value>
		ComputedColumnCollection ComputedColumns { get; }

		/// <summary>
		/// Filters the view using a lambda method that will test each data object.
		/// </summary>
		/// <param name="predicate">The predicate.</param>
		void DynamicFilter(Predicate<DataObject> predicate);

		/// <summary>
		/// Raises the column attributes changed event.
		/// </summary>
		/// <param name="changeType">Type of the change.</param>
		/// <param name="desc">The desc.</param>
		void RaiseColumnAttributesChanged(ListChangedType changeType, PropertyDescriptor desc);

		/// <summary>
		/// Gets the 'order by'
		/// </summary>
		/// <value>The sort.</value>
		string Sort { get; set; }
		/// <summary>
		/// Finds an item by value
		/// </summary>
		/// <param name="startIndex">The start index.</param>
		/// <param name="propertyName">Name of the property.</param>
		/// <param name="value">The value.</param>
		/// <returns></returns>
		int Find(int startIndex, string propertyName, object value);
		/// <summary>
		/// Finds an item by value and direction
		/// </summary>
		/// <param name="startIndex">The start index.</param>
		/// <param name="propertyName">Name of the property.</param>
		/// <param name="value">The value.</param>
		/// <param name="matchWholeWord">if set to <c>true</c> [match whole word].</param>
		/// <param name="matchCase">if set to <c>true</c> [match case].</param>
		/// <param name="searchDirection">The search direction.</param>
		/// <returns></returns>
		int Find(int startIndex, string propertyName, object value, bool matchWholeWord, bool matchCase, SearchDirectionType searchDirection);
		/// <summary>
		/// Finds an item by property name and value
		/// </summary>
		/// <param name="propertyName">Name of the property.</param>
		/// <param name="value">The value.</param>
		/// <returns></returns>
		int Find(string propertyName, object value);

		/// <summary>
		/// Initializes the column attributes.
		/// </summary>
		void InitializeColumnAttributes();
	}

    /// <summary>
    /// Represents the search direction for FindNext().
    /// </summary>
    public enum SearchDirectionType
    {
        /// <summary>
        /// Searches for the next item by going "up" (asc)
        /// </summary>
        Up = 0,
        /// <summary>
        /// Searches for the next item by going "down" (desc)
        /// </summary>
        Down = 1,
    }
}
