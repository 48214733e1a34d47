using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Transactions;

namespace Thinktecture.DataObjectModel
{
	/// <summary>
	/// Represents the methods implemented in a data object proxy list to support bi-directional binding
	/// </summary>
	/// <seealso cref="System.ComponentModel.IBindingList"/>
	public interface IDataObjectProxyList : IBindingList, IEnlistmentNotification
	{
		/// <summary>
		/// Gets the item at the specified index.
		/// </summary>
		/// <value></value>
		DataObject this[int index] { get; }
		/// <summary>
		/// Adds the specified obj.
		/// </summary>
		/// <param name="obj">The obj.</param>
		void Add(object obj);

		/// <summary>
		/// Gets the default view.
		/// </summary>
		/// <value>The default view.</value>
		IDataObjectView DefaultView { get; }
		/// <summary>
		/// Gets or sets the primary key fields.
		/// </summary>
		/// <value>The primary key fields.</value>
		List<string> PrimaryKeyFields { get; set; }

        /// <summary>
        /// Gets the mode of the object.
        /// </summary>
        /// <value>The mode.</value>
		DataObjectEditMode Mode { get; }

		/// <summary>
		/// Gets or sets a value indicating whether undo is enabled.
		/// </summary>
		/// <value><c>true</c> if undo is enabled; otherwise, <c>false</c>.</value>
		bool UndoEnabled { get; set; }
		/// <summary>
		/// Gets a value indicating whether this instance has errors.
		/// </summary>
		/// <value><c>true</c> if this instance has errors; otherwise, <c>false</c>.</value>
		bool HasErrors { get; }
		/// <summary>
		/// Gets a value indicating whether this instance has changes (any undo operation not flushed).
		/// </summary>
		/// <value><c>true</c> if this instance has changes; otherwise, <c>false</c>.</value>
		bool HasChanges { get; }
		/// <summary>
		/// Gets the validation rules.
		/// </summary>
		/// <value>The validation rules.</value>
		List<ValidationRule> ValidationRules { get; }

		/// <summary>
		/// PermissionProvider if there is one (i.e. in WCF).
		/// </summary>
		/// <value>The permission provider.</value>
		IDataPermissionProvider PermissionProvider { get; set; }

		/// <summary>
		/// The name of the list. Use this with WCF so that clients can show different 
		/// dialogs based on the list.
		/// </summary>
		/// <value>The name of the list set/get</value>
		string ListName { get; set; }

		/// <summary>
		/// Occurs when [undo list changed].
		/// </summary>
		event EventHandler<DataObjectListUndoListChangedEventArgs> UndoListChanged;
		/// <summary>
		/// Occurs when [redo list changed].
		/// </summary>
		event EventHandler<DataObjectListUndoListChangedEventArgs> RedoListChanged;
		/// <summary>
		/// Occurs when [data object list changed].
		/// </summary>
		event EventHandler<DataObjectListChangedEventArgs> DataObjectListChanged;

		/// <summary>
		/// Gets the value of the specified property for the <paramref name="obj">data object</paramref> specified.
		/// </summary>
		/// <param name="obj">The obj.</param>
		/// <param name="propertyName">Name of the property.</param>
		/// <returns></returns>
		object GetValue(DataObject obj, string propertyName);
		/// <summary>
		/// Refreshes the list (i.e. clears it and obtains the data from the adapter then fills it).
		/// </summary>
		void Refresh();
		/// <summary>
		/// Refreshes the specified item.
		/// </summary>
		/// <param name="item">The item.</param>
		void RefreshItem(object item);
		/// <summary>
		/// Refreshes the property with the specified name of the specified item.
		/// </summary>
		/// <param name="item">The item.</param>
		/// <param name="propertyName">Name of the property.</param>
		void RefreshItem(object item, string propertyName);
		/// <summary>
		/// Changes the property with the specified name and the value specified of the specified item.
		/// </summary>
		/// <param name="item">The item.</param>
		/// <param name="propertyName">Name of the property.</param>
		/// <param name="value">The value.</param>
		void ChangeItem(object item, string propertyName, object value);
		/// <summary>
		/// Changes the property with the specified name and the value specified of the item with the specified index.
		/// </summary>
		/// <param name="index">The index.</param>
		/// <param name="propertyName">Name of the property.</param>
		/// <param name="value">The value.</param>
		void ChangeItem(int index, string propertyName, object value);
		/// <summary>
		/// Determines whether an item with the specified value's exists in this list.
		/// </summary>
		/// <param name="value">The value.</param>
		/// <param name="propertyName"></param>
		/// <returns>
		/// 	<c>true</c> if [contains] [the specified value]; otherwise, <c>false</c>.
		/// </returns>
		/// <remarks>The property name can contain multiple entries separated with <c>&amp;</c> and the value must then have the same number
		/// of entries separated by <c>&amp;</c> where each value is matched against each property definition separately.</remarks>
		bool Contains(string propertyName, object value);

		/// <summary>
		/// Gets the data object with the specified value (typed version)
		/// </summary>
		/// <typeparam name="TItemType">The type of the item type.</typeparam>
		/// <param name="propertyName">Name of the property.</param>
		/// <param name="value">The property value.</param>
		/// <returns>The data object or <c>null</c></returns>
		TItemType FindItem<TItemType>(string propertyName, object value);
		/// <summary>
		/// Gets the item with the specified value (typed version).
		/// </summary>
		/// <typeparam name="TItemType">The type of the item type.</typeparam>
		/// <param name="index">The index.</param>
		/// <returns></returns>
		TItemType FindItem<TItemType>(int index);
		/// <summary>
		/// Finds the item.
		/// </summary>
		/// <param name="propertyName">Name of the property.</param>
		/// <param name="value">The value.</param>
		/// <returns></returns>
		/// <remarks>The property name can contain multiple entries separated with <c>&amp;</c> and the value must then have the same number
		/// of entries separated by <c>&amp;</c> where each value is matched against each property definition separately.</remarks>
		DataObject FindItem(string propertyName, object value);
		/// <summary>
		/// Gets the proxy object for the specified data object.
		/// </summary>
		/// <param name="dataObject">The data object.</param>
		/// <returns></returns>
		object GetProxyObject(object dataObject);

		/// <summary>
		/// Gets the proxy object for the specified index.
		/// </summary>
		/// <param name="index">The index.</param>
		/// <returns></returns>
		object GetProxyObject(int index);

		/// <summary>
		/// Gets the data object for the specified proxy object (typed version).
		/// </summary>
		/// <typeparam name="TItemType">The type of the item type.</typeparam>
		/// <param name="proxyObject">The proxy object.</param>
		/// <returns></returns>
		TItemType GetDataObject<TItemType>(object proxyObject);
		/// <summary>
		/// Gets the data object at the specified index.
		/// </summary>
		/// <typeparam name="TItemType">The type of the item type.</typeparam>
		/// <param name="index">The index.</param>
		/// <returns></returns>
		TItemType GetDataObject<TItemType>(int index);
		/// <summary>
		/// Gets the data object.
		/// </summary>
		/// <param name="proxyObject">The proxy object.</param>
		/// <returns></returns>
		object GetDataObject(object proxyObject);
		/// <summary>
		/// Gets the data object.
		/// </summary>
		/// <param name="index">The index.</param>
		/// <returns></returns>
		object GetDataObject(int index);
		/// <summary>
		/// Gets the data objects for the specified list.
		/// </summary>
		/// <typeparam name="TItemType">The type of the item type.</typeparam>
		/// <param name="list">The list.</param>
		/// <returns></returns>
		List<TItemType> GetDataObjects<TItemType>(List<object> list);
		/// <summary>
		/// Gets the data objects.
		/// </summary>
		/// <typeparam name="TItemType">The type of the item type.</typeparam>
		/// <returns></returns>
		List<TItemType> GetDataObjects<TItemType>();
		/// <summary>
		/// Begins the edit.
		/// </summary>
		void BeginEdit();
		/// <summary>
		/// Ends the edit.
		/// </summary>
		void EndEdit();
		/// <summary>
		/// Removes and marks all delete items as non-new.
		/// </summary>
		void AcceptChanges();
		/// <summary>
		/// Rejects all changes.
		/// </summary>
		void RejectChanges();
		/// <summary>
		/// Gets the errors.
		/// </summary>
		/// <returns></returns>
		Dictionary<object, string> GetErrors();
		/// <summary>
		/// Enlists the transaction.
		/// </summary>
		/// <param name="transaction">The transaction.</param>
		void EnlistTransaction(Transaction transaction);

		/// <summary>
		/// Sets the undo point.
		/// </summary>
		/// <param name="name">The name.</param>
		void SetUndoPoint(string name);
		/// <summary>
		/// Undoes changes up to before the latest undo point with the specified name (leaving the point in the redo queue).
		/// </summary>
		/// <param name="undoPointName">Name of the undo point.</param>
		void Undo(string undoPointName);
		/// <summary>
		/// Undoes the latest change.
		/// </summary>
		void Undo();
		/// <summary>
		/// Reapplies the latest change.
		/// </summary>
		void Redo();
		/// <summary>
		/// Gets all changed items (all inserts, all updates and all deletes if <see cref="UndoEnabled" /> is True). Updates are validated before flushed.
		/// This should be used for inline SQL.
		/// </summary>
		/// <returns></returns>
		List<object> GetChanges();
        /// <summary>
        /// Gets changed items from the specified state. This should be used for inline SQL.
        /// </summary>
        /// <param name="state">The state.</param>
        /// <returns></returns>
		List<object> GetChanges(DataObjectStateType state);
		/// <summary>
		/// Merges the modified items into this instance (best perf for inline SQL)
		/// </summary>
		/// <param name="changedItems">The changed items.</param>
		/// <exception cref="ArgumentException">If <paramref name="changedItems"/> contains nulls then this exception is thrown.</exception>
		void MergeItems(List<object> changedItems);
		/// <summary>
		/// Saves the changes by calling one of the methods.
		/// </summary>
		/// <typeparam name="TItemType">The type of the item type.</typeparam>
		/// <param name="updateMethod">The update method.</param>
		/// <param name="insertMethod">The insert method.</param>
		/// <param name="deleteMethod">The delete method.</param>
		void SaveChanges<TItemType>(Func<TItemType, TItemType> updateMethod, Func<TItemType, TItemType> insertMethod, Action<TItemType> deleteMethod);
		/// <summary>
		/// Refreshes the permissions from the database (if any).
		/// </summary>
		void RefreshPermissions();
	}
}
