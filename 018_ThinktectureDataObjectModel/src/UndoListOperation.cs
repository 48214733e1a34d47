using System;
using System.Linq;
using System.Text;

namespace Thinktecture.DataObjectModel
{
	/// <summary>
	/// Represents a stack item for UndoStack and RedoStack of <see cref="DataObjectList{T}"/>.
	/// </summary>
	/// <typeparam name="TItem">The type of the item.</typeparam>
	[Serializable]
	public struct UndoListOperation<TItem>
	{
		private TItem _item;

		DataObjectStateType _operation;
		int _index;
		string _name;
		string _description;
		/// <summary>
		/// Default struct with a null item, so IsEmpty is true for it.
		/// </summary>
		public static readonly UndoListOperation<TItem> Empty;
		bool _isEditing;

		/// <summary>
		/// Initializes a new instance of the <see cref="UndoListOperation{TItem}"/> struct.
		/// </summary>
		/// <param name="item">The item.</param>
		/// <param name="operation">The operation.</param>
		/// <param name="index">The index.</param>
		public UndoListOperation(TItem item, DataObjectStateType operation, int index)
		{
			_item = item;
			_operation = operation;
			_index = index;
			// Name and description start as empty strings, not null, so ToString and comparisons
			// see "" when they are not given.
			_name = string.Empty;
			_description = string.Empty;
			_isEditing = false;
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="UndoListOperation{TItem}"/> struct.
		/// </summary>
		/// <param name="item">The item.</param>
		/// <param name="operation">The operation.</param>
		/// <param name="index">The index.</param>
		/// <param name="name">The name (can be used for UndoPoints for example).</param>
		public UndoListOperation(TItem item, DataObjectStateType operation, int index, string name)
			: this(item, operation, index)
		{
			_name = name;
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="UndoListOperation{TItem}"/> struct.
		/// </summary>
		/// <param name="item">The item.</param>
		/// <param name="operation">The operation.</param>
		/// <param name="index">The index.</param>
		/// <param name="name">The name.</param>
		/// <param name="description">The description (unused).</param>
		public UndoListOperation(TItem item, DataObjectStateType operation, int index, string name, string description)
			: this(item, operation, index, name)
		{
			_description = description;
		}

		/// <summary>
		/// Gets the item.
		/// </summary>
		/// <value>The item.</value>
		public TItem Item
		{
			get { return _item; }
		}

		/// <summary>
		/// Gets the operation.
		/// </summary>
		/// <value>The operation.</value>
		public DataObjectStateType Operation
		{
			get { return _operation; }
			internal set { _operation = value; }
		}

		/// <summary>
		/// Gets the index.
		/// </summary>
		/// <value>The index.</value>
		public int Index
		{
			get { return _index; }
			internal set { _index = value; }
		}

		/// <summary>
		/// Gets the name.
		/// </summary>
		/// <value>The name.</value>
		public string Name
		{
			get { return _name; }
			internal set { _name = value; }
		}

		/// <summary>
		/// Gets the description.
		/// </summary>
		/// <value>The description.</value>
		/// <remarks>Unused.</remarks>
		public string Description
		{
			get { return _description; }
			internal set { _description = value; }
		}

		/// <summary>
		/// Gets or sets a value indicating whether this instance is editing categorized items.
		/// </summary>
		/// <value><c>true</c> if this instance is editing; otherwise, <c>false</c>.</value>
		public bool IsEditing
		{
			get { return _isEditing; }
			set { _isEditing = value; }
		}

		/// <summary>
		/// Converts to string.
		/// </summary>
		/// <returns></returns>
		public override string ToString()
		{
			var sb = new StringBuilder();

			sb.Append('[')
			.Append(_operation.ToString())
			.Replace("DataObjectStateType.", "");

			// Example output: an Update operation named "P1" on item X gives "[Update (Name: P1),
			// X]".
			if (!string.IsNullOrEmpty(_name))
				sb.Append(" (Name: ")
					.Append(_name)
					.Append(")");

			if (_item != null)
			{
				sb.Append(", ");
				sb.Append(_item.ToString());
			}

			sb.Append(']');
			return sb.ToString();
		}

		/// <summary>
		/// Gets a <see cref="UndoListOperation"/> from this <see cref="UndoListOperation{T}"/>
		/// </summary>
		/// <returns></returns>
		public UndoListOperation ToUndoListOperation()
		{
			// The description and the editing flag are not passed on, so the result has an empty
			// description and IsEditing set to false.
			return new UndoListOperation(_item, _operation, _index, _name);
		}

		/// <summary>
		/// Gets a value indicating whether this instance is empty.
		/// </summary>
		/// <value>
		/// 	<c>true</c> if this instance is empty; otherwise, <c>false</c>.
		/// </value>
#pragma warning disable 278
		public bool IsEmpty
		{
			// Emptiness depends only on the item. An operation built with a null item counts as
			// empty even when its operation and index are set. For a value-type TItem this is
			// never true.
			get { return _item == null; }
		}
#pragma warning restore 278
	}

	/// <summary>
	/// Represents a stack item for UndoStack and RedoStack of <see cref="DataObjectList{T}"/>.
	/// </summary>
	[Serializable]
	public struct UndoListOperation
	{
		object _item;

		DataObjectStateType _operation;
		int _index;
		string _name;
		string _description;
		/// <summary>
		/// Default struct with a null item, so IsEmpty is true for it.
		/// </summary>
		public static readonly UndoListOperation Empty;
		bool _isEditing;

		/// <summary>
		/// Initializes a new instance of the <see cref="UndoListOperation"/> struct.
		/// </summary>
		/// <param name="item">The item.</param>
		/// <param name="operation">The operation.</param>
		/// <param name="index">The index.</param>
		public UndoListOperation(object item, DataObjectStateType operation, int index)
		{
			_item = item;
			_operation = operation;
			_index = index;
			// Name and description start as empty strings, not null, so ToString and comparisons
			// see "" when they are not given.
			_name = string.Empty;
			_description = string.Empty;
			_isEditing = false;
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="UndoListOperation"/> struct.
		/// </summary>
		/// <param name="item">The item.</param>
		/// <param name="operation">The operation.</param>
		/// <param name="index">The index.</param>
		/// <param name="name">The name (can be used for UndoPoints for example).</param>
		public UndoListOperation(object item, DataObjectStateType operation, int index, string name)
			: this(item, operation, index)
		{
			_name = name;
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="UndoListOperation"/> struct.
		/// </summary>
		/// <param name="item">The item.</param>
		/// <param name="operation">The operation.</param>
		/// <param name="index">The index.</param>
		/// <param name="name">The name.</param>
		/// <param name="description">The description (unused).</param>
		public UndoListOperation(object item, DataObjectStateType operation, int index, string name, string description)
			: this(item, operation, index, name)
		{
			_description = description;
		}

		/// <summary>
		/// Gets the item.
		/// </summary>
		/// <value>The item.</value>
		public object Item
		{
			get { return _item; }
		}

		/// <summary>
		/// Gets the operation.
		/// </summary>
		/// <value>The operation.</value>
		public DataObjectStateType Operation
		{
			get { return _operation; }
			internal set { _operation = value; }
		}

		/// <summary>
		/// Gets the index.
		/// </summary>
		/// <value>The index.</value>
		public int Index
		{
			get { return _index; }
			internal set { _index = value; }
		}

		/// <summary>
		/// Gets the name.
		/// </summary>
		/// <value>The name.</value>
		public string Name
		{
			get { return _name; }
			internal set { _name = value; }
		}

		/// <summary>
		/// Gets the description.
		/// </summary>
		/// <value>The description.</value>
		/// <remarks>Unused.</remarks>
		public string Description
		{
			get { return _description; }
			internal set { _description = value; }
		}

		/// <summary>
		/// Gets or sets a value indicating whether this instance is editing categorized items.
		/// </summary>
		/// <value><c>true</c> if this instance is editing; otherwise, <c>false</c>.</value>
		public bool IsEditing
		{
			get { return _isEditing; }
			set { _isEditing = value; }
		}

		/// <summary>
		/// Converts to string.
		/// </summary>
		/// <returns></returns>
		public override string ToString()
		{
			var sb = new StringBuilder();

			sb.Append('[')
			.Append(_operation.ToString())
			.Replace("DataObjectStateType.", "");

			// Example output: a Delete operation with no name on item X gives "[Delete, X]".
			if (!string.IsNullOrEmpty(_name))
				sb.Append(" (Name: ")
					.Append(_name)
					.Append(")");

			if (_item != null)
			{
				sb.Append(", ");
				sb.Append(_item.ToString());
			}

			sb.Append(']');
			return sb.ToString();
		}

		/// <summary>
		/// Gets a value indicating whether this instance is empty.
		/// </summary>
		/// <value>
		/// 	<c>true</c> if this instance is empty; otherwise, <c>false</c>.
		/// </value>
#pragma warning disable 278
		public bool IsEmpty
		{
			// Emptiness depends only on the item being null, whatever the operation and index are.
			get { return _item == null; }
		}
#pragma warning restore 278
	}
}
