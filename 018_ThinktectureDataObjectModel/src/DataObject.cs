using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;
using System.Diagnostics;
using System.Linq;
using System.Reflection;
using System.Runtime.Serialization;
using System.Text;
using System.Threading;
using System.Transactions;

namespace Thinktecture.DataObjectModel
{
	/// <summary>
	/// a data object, that implements INotifyPropertyChanged
	/// </summary>
	[DataContract]
	public abstract class DataObject : INotifyPropertyChanging, INotifyPropertyChanged, IDataErrorInfo, IEnlistmentNotification, IEditableObject
	{
		// Inner variables

		private object _lockObject = new object();
		private KeyValuePair<string, object> _lastChange = new KeyValuePair<string, object>();
		private Dictionary<string, IDataObjectProxyList> _innerLists = null;
		private Dictionary<string, DataObject> _innerDataObjects = null;
		private string _lastUndoPointName;
		private bool _isEditing = false;
		private DataObjectEditMode _mode;
		private bool _isEnlisted = false;
		private string _transactionId = string.Empty;
		private IDataPermissionProvider _permissionProvider;
		private bool _checkRowLevelPermissions = false;
		private string _error;

		/// <summary>
		/// Contructor of a data object
		/// </summary>
		public DataObject()
		{
			// Sets up the collections before derived constructors run, since property setters rely
			// on them.
			this.Initialize();
		}

		#region Logging

		/// <summary>
		/// Trace source, used for logging
		/// </summary>
		private static TraceSource _traceSource = new TraceSource("DataObject");

		/// <summary>
		/// Identifier for different trace events
		/// </summary>
		enum TraceId
		{
			/// <summary>
			/// Initial add of entry to undo stack
			/// </summary>
			AddToUndoList,
			/// <summary>
			/// Add of entry to undo stack as part of a redo operation
			/// </summary>
			AddToRedoList,
			/// <summary>
			/// Change state cache for undo and redo before save in the data layer
			/// </summary>
			ResetStateCache,
			/// <summary>
			/// Begin edit mode
			/// </summary>
			BeginEdit,
			/// <summary>
			/// End edit mode
			/// </summary>
			EndEdit,
			/// <summary>
			/// Called from data layer after saving
			/// </summary>
			AcceptChanges,
			/// <summary>
			/// Called from data layer after succeeded or failed save. Rollback changes in this object.
			/// </summary>
			RejectChanges,
			/// <summary>
			/// Set an undo point for undo/redo
			/// </summary>
			SetUndoPoint,
			/// <summary>
			/// Undo to last edit point
			/// </summary>
			UndoToBeginEdit,
			/// <summary>
			/// Undo
			/// </summary>
			Undo,
			/// <summary>
			/// Redo
			/// </summary>
			Redo,
			/// <summary>
			/// Set state to a specific value
			/// </summary>
			SetState,
			/// <summary>
			/// Get original values after loading or saving
			/// </summary>
			GetOriginalValues,
			/// <summary>
			/// Enlist current instance to a transaction
			/// </summary>
			EnlistTransaction,
			/// <summary>
			/// Set value via refelction without actual property
			/// </summary>
			SetValue,
			/// <summary>
			/// Begin of changing a property
			/// </summary>
			OnPropertyChanging,
			/// <summary>
			/// End of changing a property
			/// </summary>
			OnPropertyChanged,
			/// <summary>
			/// Resource manager commit message
			/// </summary>
			Commit,
			/// <summary>
			/// Resource manager in doubt message
			/// </summary>
			InDoubt,
			/// <summary>
			/// Resource manager prepare message
			/// </summary>
			Prepare,
			/// <summary>
			/// Resource maanger rollback message
			/// </summary>
			Rollback,
			/// <summary>
			/// Event ids are the enum's ordinal values, so inserting a member shifts the ids of
			/// every later one.
			/// </summary>
			IEditableObjectBeginEdit,
			IEditableObjectCancelEdit,
			IEditableObjectEndEdit,
			CollectListProperties,
			GetListPropertyName,
			CollectDataObjectProperties,
			GetDataObjectPropertyName
		}

		/// <summary>
		/// Writes an information to the trace log
		/// </summary>
		/// <param name="id">Id for the event</param>
		private static void TraceInformation(TraceId id)
		{
			TraceInformation(id, string.Empty);
		}

		/// <summary>
		/// Writes an information to the trace log
		/// </summary>
		/// <param name="id">Id for the event</param>
		/// <param name="message">Message to be written</param>
		private static void TraceInformation(TraceId id, string message)
		{
			_traceSource.TraceEvent(TraceEventType.Information, (int)id, new StringBuilder(id.ToString()).
				Append(": ").
				Append(message).ToString());
		}

		/// <summary>
		/// Writes a warning to the trace log
		/// </summary>
		/// <param name="id">Id for the event</param>
		/// <param name="warning">Warning message to be written</param>
		private static void TraceWarning(TraceId id, string warning)
		{
			_traceSource.TraceEvent(TraceEventType.Warning, (int)id, new StringBuilder(id.ToString()).
				Append(": ").
				Append(warning).ToString());
		}

		/// <summary>
		/// Writes an error to the trace log
		/// </summary>
		/// <param name="id">Id for the event</param>
		/// <param name="ex">Exception to be shown</param>
		private static void TraceException(TraceId id, Exception ex)
		{
			// Exceptions are written at Warning level, not Error.
			_traceSource.TraceEvent(TraceEventType.Warning, (int)id, new StringBuilder(id.ToString()).
				Append(": ").
				Append(ex.ToString()).ToString());
		} 
		#endregion

		#region State and Undo/Redo functions

		/// <summary>
		/// Initializes the state cache
		/// </summary>
		internal void Initialize()
		{
			this.ValidationRules = new List<ValidationRule>();
			this.UndoEnabled = true;
			this.Mode = DataObjectEditMode.Read;
			this.State = DataObjectStateType.Unchanged;
			this.OriginalValues = new Dictionary<string, object>();
			this.UndoStack = new Stack<UndoItemOperation>();
			this.RedoStack = new Stack<UndoItemOperation>();
			_isEditing = false;
		}

		/// <summary>
		/// resets the state cache
		/// </summary>
		internal void ResetStateCache()
		{
			TraceInformation(TraceId.ResetStateCache);

			// Initialize also resets Mode, UndoEnabled and ValidationRules, not just the three
			// collections. The stacks are not data members, and DataContract deserialization does
			// not run constructors.
			if ((UndoStack == null) || (OriginalValues == null) || (RedoStack == null))
			{
				Initialize();
			}

			OriginalValues.Clear();
			UndoStack.Clear();
			OnUndoListChanged(UndoItemOperation.Empty);

			RedoStack.Clear();
			OnRedoListChanged(UndoItemOperation.Empty);

			State = DataObjectStateType.Unchanged;
		}

		/// <summary>
		/// Adds a an changed item to the undo list
		/// </summary>
		/// <param name="propertyName">Name of the property</param>
		/// <param name="oldValue">old value of the property</param>
		/// <param name="clearRedoList">if true, the redo list will be cleared before adding the change</param>
		private void AddToUndoList(string propertyName, object oldValue, bool clearRedoList)
		{
			if (!UndoEnabled)
			{
				return;
			}

			TraceInformation(TraceId.AddToUndoList, propertyName);
			UndoItemOperation op = new UndoItemOperation(propertyName, oldValue);

			// A pending undo point name is attached to the next pushed change and then consumed.
			// SetUndoPoint("p") followed by edits A and B gives A the name "p".
			if (!String.IsNullOrEmpty(_lastUndoPointName))
			{
				op.Name = _lastUndoPointName;
				_lastUndoPointName = null;
			}

			// Marks the first change after IEditableObject.BeginEdit, which UndoToBeginEdit
			// searches for. The flag is consumed by that single entry.
			op.IsEditing = _isEditing;
			_isEditing = false;

			UndoStack.Push(op);
			OnUndoListChanged(op);


			if (clearRedoList)
			{
				RedoStack.Clear();
				OnRedoListChanged(UndoItemOperation.Empty);
			}
		}

		/// <summary>
		/// Adds a an changed item to the undo list
		/// </summary>
		/// <param name="propertyName">Name of the propery</param>
		/// <param name="oldValue">old value of the property</param>
		private void AddToRedoList(string propertyName, object oldValue)
		{
			if (!UndoEnabled)
			{
				return;
			}

			TraceInformation(TraceId.AddToRedoList, propertyName);
			UndoItemOperation op = new UndoItemOperation(propertyName, oldValue);
			RedoStack.Push(op);
			OnRedoListChanged(op);
		}

		/// <summary>
		/// undo to a given undo point
		/// </summary>
		/// <param name="undoPointName">Name of the undo point</param>
		/// <returns>true</returns>
		private bool UndoToPoint(string undoPointName)
		{
			// Undoes at least one entry, and stops there when it carries the name; else checks
			// the entry below. With the stack C, B("p"), A, Undo("p") undoes C and B and leaves
			// A. If no entry carries the name, the search continues until the stack is empty.
			bool isPoint = UndoStack.Count > 0 && undoPointName.Equals(UndoStack.Peek().Name);
			Undo();
			if (isPoint)
			{
				return true;
			}
			if (UndoStack.Count > 0)
			{
				if (UndoStack.Peek().Name.Equals(undoPointName))
				{
					Undo();
					return true;
				}
				else
				{
					bool ret = false;
					while (!ret)
					{
						ret = this.UndoToPoint(undoPointName);
						if (ret)
						{
							return true;
						}
					}
				}
			}

			return true;
		}

		/// <summary>
		/// Undoes all changes back to the start of the last edit
		/// </summary>
		/// <returns>true</returns>
		private bool UndoToBeginEdit()
		{
			TraceInformation(TraceId.UndoToBeginEdit);
			// Works like UndoToPoint but stops after undoing the entry flagged IsEditing. While the
			// flag is still pending, no change was made since BeginEdit and nothing is undone.
			if (_isEditing)
			{
				return true;
			}
			bool isBeginEdit = UndoStack.Count > 0 && UndoStack.Peek().IsEditing;
			Undo();
			if (isBeginEdit)
			{
				return true;
			}
			if (UndoStack.Count > 0)
			{
				if (UndoStack.Peek().IsEditing)
				{
					Undo();
					return true;
				}
				else
				{
					bool ret = false;
					while (!ret)
					{
						ret = this.UndoToBeginEdit();
						if (ret)
						{
							return true;
						}
					}
				}
			}

			return true;
		}
		#endregion

		#region List undo/redo support

		/// <summary>
		/// Collects all list properties
		/// </summary>
		private void CollectListProperties()
		{
			TraceInformation(TraceId.CollectListProperties);
			IEnumerable<PropertyInfo> properties = ReflectionHelper.GetFilteredPropertyInfos(this);

			_innerLists = new Dictionary<string, IDataObjectProxyList>();

			foreach (PropertyInfo propInfo in properties)
			{
				if (typeof(IDataObjectProxyList).IsAssignableFrom(propInfo.PropertyType))
				{
					IDataObjectProxyList listObj = propInfo.GetValue(this, null) as IDataObjectProxyList;
					if (listObj != null)
					{
						TraceInformation(TraceId.CollectListProperties, propInfo.Name);
						// A list change is forwarded as a changing/changed pair under the list's
						// property name. The parent then records an undo entry for the list, and
						// Undo routes it back to the list.
						listObj.DataObjectListChanged +=
							(sender, e) =>
							{
								this.OnPropertyChanging(GetListPropertyName((IDataObjectProxyList)sender));
								this.OnPropertyChanged(GetListPropertyName((IDataObjectProxyList)sender));
							};
						_innerLists.Add(propInfo.Name, listObj);
					}
				}
			}
		}

		/// <summary>
		/// Gets the name of the list property to a given internal list instance
		/// </summary>
		/// <param name="list">IDataObjectProxyList instance</param>
		/// <returns>Name of the list property</returns>
		private string GetListPropertyName(IDataObjectProxyList list)
		{
			TraceInformation(TraceId.GetListPropertyName);
			CheckSubData();
			foreach (string str in InnerLists.Keys)
			{
				// Matches by Equals and returns null when the instance is not one of the collected
				// lists.
				if (_innerLists[str].Equals(list))
				{
					return str;
				}
			}

			return null;
		}

		/// <summary>
		/// Determines whether the given property is a DataObject list property
		/// </summary>
		/// <param name="propertyName">Name of the property to be checked</param>
		/// <returns>True, if the given property is a property of type IDataObjectProxyList</returns>
		internal bool IsDataObjectList(string propertyName)
		{
			return (InnerLists.Keys.Contains(propertyName));
		}

		#endregion

		#region DataObject properties undo/redo support

		/// <summary>
		/// Collects DataObject type properties
		/// </summary>
		private void CollectDataObjectProperties()
		{
			TraceInformation(TraceId.CollectDataObjectProperties);
			IEnumerable<PropertyInfo> properties = ReflectionHelper.GetFilteredPropertyInfos(this);

			_innerDataObjects = new Dictionary<string, DataObject>();

			foreach (PropertyInfo propInfo in properties)
			{
				if (typeof(DataObject).IsAssignableFrom(propInfo.PropertyType))
				{
					DataObject dataObj = propInfo.GetValue(this, null) as DataObject;
					if (dataObj != null)
					{
						TraceInformation(TraceId.CollectDataObjectProperties, propInfo.Name);
						// Sub-object changes are reported on the parent under the property that
						// holds the sub-object.
						dataObj.PropertyChanging +=
							(sender, e) =>
							{
								this.OnPropertyChanging(GetDataObjectPropertyName((DataObject)sender));
							};
						dataObj.PropertyChanged +=
							(sender, e) =>
							{
								this.OnPropertyChanged(GetDataObjectPropertyName((DataObject)sender));
							};
						_innerDataObjects.Add(propInfo.Name, dataObj);
					}
				}
			}
		}

		/// <summary>
		/// Gets the name of the data object property to a given internal data object instance
		/// </summary>
		/// <param name="list">DataObject instance</param>
		/// <returns>Name of the data object property</returns>
		private string GetDataObjectPropertyName(DataObject list)
		{
			TraceInformation(TraceId.GetDataObjectPropertyName);
			foreach (string str in InnerDataObjects.Keys)
			{
				if (_innerDataObjects[str].Equals(list))
				{
					return str;
				}
			}

			return null;
		}

		/// <summary>
		/// Determines whether the given property is a DataObject property
		/// </summary>
		/// <param name="propertyName">Name of the property to be checked</param>
		/// <returns>True, if the given property is a property of type DataObject</returns>
		internal bool IsDataObjectType(string propertyName)
		{
			return InnerDataObjects.Keys.Contains(propertyName);
		}
		
		#endregion

		#region events

		/// <summary>
		/// is raised when the list is changed in any way
		/// </summary>
		public event EventHandler<DataObjectUndoListChangedEventArgs> UndoListChanged;

		/// <summary>
		/// is raised, when the undo list is changed in any way
		/// </summary>
		/// <param name="operation">Undo operation which was added to the undo list, empty if list was cleared</param>
		protected virtual void OnUndoListChanged(UndoItemOperation operation)
		{
			if (this.UndoListChanged != null)
			{
				this.UndoListChanged(this, new DataObjectUndoListChangedEventArgs(operation, this.UndoStack.Count));
			}
		}

		/// <summary>
		/// Is raised, when the redo list is changed in any way
		/// </summary>
		public event EventHandler<DataObjectUndoListChangedEventArgs> RedoListChanged;

		/// <summary>
		/// Is raised, when the redo list is changed in any way
		/// </summary>
		/// <param name="operation">Reder operation which was added to the undo list, empty if list was cleared</param>
		protected virtual void OnRedoListChanged(UndoItemOperation operation)
		{
			if (this.RedoListChanged != null)
			{
				this.RedoListChanged(this, new DataObjectUndoListChangedEventArgs(operation, this.RedoStack.Count));
			}
		}

		/// <summary>
		/// called, when edit mode of a data object is started
		/// </summary>
		public event EventHandler BeginEditItem;

		/// <summary>
		/// called, when edit mode of a data object is started
		/// </summary>
		protected virtual void OnBeginEditItem()
		{
			if (this.BeginEditItem != null)
			{
				this.BeginEditItem(this, EventArgs.Empty);
			}
		}

		/// <summary>
		/// called, when edit mode of a data object is cancelled
		/// </summary>
		public event EventHandler CancelEditItem;

		/// <summary>
		/// called, when edit mode of a data object is cancelled
		/// </summary>
		protected virtual void OnCancelEditItem()
		{
			if (this.CancelEditItem != null)
			{
				this.CancelEditItem(this, EventArgs.Empty);
			}
			else
			{
				// The default cancel runs only when nobody subscribed. A subscriber takes over
				// cancel handling entirely.
				this.UndoToBeginEdit();
			}
		}

		/// <summary>
		/// Called, when edit mode of a data object ends
		/// </summary>
		public event EventHandler EndEditItem;

		/// <summary>
		/// called, when edit mode of a data object ends
		/// </summary>
		protected virtual void OnEndEditItem()
		{
			if (this.EndEditItem != null)
			{
				this.EndEditItem(this, EventArgs.Empty);
			}
		}
		#endregion

		#region implementations

		/// <summary>
		/// Indicates the mode of the data object (read or edit)
		/// </summary>
		[Display(AutoGenerateField = false)]
		[DataMember]
		[Browsable(false)]
		public DataObjectEditMode Mode
		{
			get
			{
				return _mode;
			}

			internal set
			{
				// Lists receive BeginEdit or EndEdit only for Edit and Read, not for DoingUndo or
				// DoingRedo. Sub-objects take every mode.
				if (value != _mode)
				{
					_mode = value;
					// The child dictionaries may still be null here, so they are collected first.
					CheckSubData();

					foreach (IDataObjectProxyList proxyList in this._innerLists.Values)
					{
						if (_mode == DataObjectEditMode.Edit)
						{
							proxyList.BeginEdit();
						}
						else
						{
							if (_mode == DataObjectEditMode.Read)
							{
								proxyList.EndEdit();
							}
						}
					}

					foreach (DataObject obj in this._innerDataObjects.Values)
					{
						obj.Mode = _mode;
					}
				}
			}
		}

		/// <summary>
		/// Indicates the state of the data object (unchanged, insert, update or delete)
		/// </summary>
		[DataMember]
		[Browsable(false)]
		[Display(AutoGenerateField = false)]
		public DataObjectStateType State
		{
			get;
			internal set;
		}

		/// <summary>
		/// Gets the array of original values
		/// </summary>
		[Display(AutoGenerateField = false)]
		[DataMember]
		[Browsable(false)]
		internal Dictionary<string, object> OriginalValues { get; private set; }

		/// <summary>
		/// Gets the undo stack
		/// </summary>
		[Display(AutoGenerateField = false)]
		[Browsable(false)]
		internal Stack<UndoItemOperation> UndoStack { get; private set; }

		/// <summary>
		/// Gets the redo stack
		/// </summary>
		[Display(AutoGenerateField = false)]
		[Browsable(false)]
		internal Stack<UndoItemOperation> RedoStack { get; private set; }

		/// <summary>
		/// Indicates, whether the undo list and state cache must be written
		/// </summary>
		[Display(AutoGenerateField = false)]
		[Browsable(false)]
		public bool UndoEnabled { get; set; }

		/// <summary>
		/// Gets the inner lists
		/// </summary>
		[Browsable(false)]
		[Display(AutoGenerateField = false)]
		private Dictionary<string, IDataObjectProxyList> InnerLists
		{
			get
			{
				CheckSubData();
				return _innerLists;
			}
		}

		/// <summary>
		/// Gets the inner data objects
		/// </summary>
		[Display(AutoGenerateField = false)]
		[Browsable(false)]
		private Dictionary<string, DataObject> InnerDataObjects
		{
			get
			{
				CheckSubData();
				return _innerDataObjects;
			}
		}

		/// <summary>
		/// Gets or sets the validation rules for this data object
		/// </summary>
		[Browsable(false)]
		[Display(AutoGenerateField = false)]
		internal List<ValidationRule> ValidationRules { get; set; }

		/// <summary>
		/// Gets or sets the permission provider for this data object. Null assignments
		/// and assignments of the current provider are ignored
		/// </summary>
		[Display(AutoGenerateField = false)]
		[Browsable(false)]
		public IDataPermissionProvider PermissionProvider
		{
			get
			{
				return _permissionProvider;
			}
			set
			{
				// Null and an unchanged provider are ignored, so the provider can never be cleared
				// once set. A new provider is pushed down to all lists and sub-objects.
				if (value != null && _permissionProvider != value)
				{
					_permissionProvider = value;
					// Row-level support is read once per assignment and cached.
					_checkRowLevelPermissions = value.SupportsRowOperationPermission();
					CheckSubData();
					foreach (IDataObjectProxyList proxyList in this._innerLists.Values)
					{
						proxyList.PermissionProvider = value;
					}

					foreach (DataObject obj in this._innerDataObjects.Values)
					{
						obj.PermissionProvider = value;
					}
				}
			}
		}

		/// <summary>
		/// Collects list and sub-object properties by reflection once, on first use. The
		/// dictionaries keep the instances found at that moment, and properties that were null then
		/// are not included.
		/// </summary>
		private void CheckSubData()
		{
			if (_innerLists == null)
			{
				CollectListProperties();
			}

			if (_innerDataObjects == null)
			{
				CollectDataObjectProperties();
			}
		}
		#endregion

		#region sub data functions

		internal bool CheckRowPermission()
		{
			// Permission is granted when there is no provider or when it does not support row
			// checks. Otherwise the provider decides the Update permission for the current thread
			// principal.
			return
				this.PermissionProvider == null ||
				!_checkRowLevelPermissions ||
				this.PermissionProvider.CheckRowOperationPermission(Thread.CurrentPrincipal, this, DataOperationPermissionType.Update);

		}

		#endregion

		#region Editing, Undo/Redo, o.ä.

		/// <summary>
		/// Starts edit mode
		/// </summary>
		public void BeginEdit()
		{
			TraceInformation(TraceId.BeginEdit);
			this.Mode = DataObjectEditMode.Edit;
			CheckSubData();
			// Children are told explicitly here, so they enter edit mode even when this object was
			// already in Edit and the Mode setter did nothing.
			foreach (IDataObjectProxyList proxyList in this._innerLists.Values)
			{
				proxyList.BeginEdit();
			}

			foreach (DataObject obj in this._innerDataObjects.Values)
			{
				obj.BeginEdit();
			}
		}

		/// <summary>
		/// Stops edit mode
		/// </summary>
		public void EndEdit()
		{
			TraceInformation(TraceId.EndEdit);
			this.Mode = DataObjectEditMode.Read;
			foreach (IDataObjectProxyList proxyList in this.InnerLists.Values)
			{
				proxyList.EndEdit();
			}

			foreach (DataObject obj in this.InnerDataObjects.Values)
			{
				obj.EndEdit();
			}
		}

		/// <summary>
		/// Trims the state cache, marks all items as unchanged
		/// </summary>
		public void AcceptChanges()
		{
			TraceInformation(TraceId.AcceptChanges);
			// Clears originals and both stacks and sets Unchanged, then does the same recursively
			// for lists and sub-objects. A manual error set with SetError is cleared as well.
			this.ResetStateCache();
			CheckSubData();

			foreach (IDataObjectProxyList proxyList in this._innerLists.Values)
			{
				proxyList.AcceptChanges();
			}

			foreach (DataObject obj in this._innerDataObjects.Values)
			{
				obj.AcceptChanges();
			}

			_error = null;
		}

		/// <summary>
		/// Resets all changes and marks all items as unchanged again
		/// </summary>
		public void RejectChanges()
		{
			TraceInformation(TraceId.RejectChanges);
			foreach (string str in this.OriginalValues.Keys)
			{
				// Originals are written back before the cache is reset. In Edit mode these sets
				// push undo entries and change State, and the reset below discards them.
				ReflectionHelper.SetPropertyValue(str, this.OriginalValues[str], this);
			}

			this.ResetStateCache();
			CheckSubData();

			foreach (IDataObjectProxyList proxyList in this._innerLists.Values)
			{
				proxyList.RejectChanges();
			}

			foreach (DataObject obj in this._innerDataObjects.Values)
			{
				obj.RejectChanges();
			}

			_error = null;
		}

		/// <summary>
		/// Sets a new undo point in the undo stack
		/// </summary>
		/// <param name="name">Name of the undo point</param>
		public void SetUndoPoint(string name)
		{
			TraceInformation(TraceId.SetUndoPoint, name);
			_lastUndoPointName = name;
		}

		/// <summary>
		/// Undoes all changes to a given undo point
		/// </summary>
		/// <param name="undoPointName">Name of the point to undo to</param>
		public void Undo(string undoPointName)
		{
			TraceInformation(TraceId.Undo, undoPointName);
			this.UndoToPoint(undoPointName);
			_error = null;
		}

		/// <summary>
		/// Undo the last change
		/// </summary>
		public void Undo()
		{
			if (UndoStack.Count == 0 || !UndoEnabled)
			{
				return;
			}

			TraceInformation(TraceId.Undo);
			UndoItemOperation op = UndoStack.Pop();

			DataObjectEditMode editMode = Mode;
			// Switching mode makes the reflective set below bypass undo recording in
			// OnPropertyChanging and OnPropertyChanged. The caller's mode is restored afterwards.
			Mode = DataObjectEditMode.DoingUndo;

			UndoItemOperation topStackObject = UndoStack.Count > 0 ? UndoStack.Peek() : UndoItemOperation.Empty;
			OnUndoListChanged(topStackObject);

			// The current value becomes the redo entry, so Redo can put it back.
			object before = ReflectionHelper.GetPropertyValue(op.PropertyName, this);

			// List and sub-object entries are only markers. The child keeps its own undo stack, so
			// the undo is passed down instead of setting the property.
			if (this.IsDataObjectList(op.PropertyName))
			{
				TraceInformation(TraceId.Undo, "Route undo to sublist");
				IDataObjectProxyList list = InnerLists[op.PropertyName];
				list.Undo();
			}
			else
			{
				if (this.IsDataObjectType(op.PropertyName))
				{
					TraceInformation(TraceId.Undo, "Route undo to subtype");
					DataObject obj = InnerDataObjects[op.PropertyName];
					obj.Undo();
				}
				else
				{
					ReflectionHelper.SetPropertyValue(op.PropertyName, op.PropertyValue, this);

					// The state goes back to Unchanged once every property with a recorded original
					// holds it again. An Insert or Delete state is never changed here.
					if (OriginalValues.ContainsKey(op.PropertyName) && 
						OriginalValues.All(original => Equals(original.Value, ReflectionHelper.GetPropertyValue(original.Key, this))) && 
						State != DataObjectStateType.Insert && 
						State != DataObjectStateType.Delete)
					{
						State = DataObjectStateType.Unchanged;
					}
				}
			}
			
			Mode = editMode;
			AddToRedoList(op.PropertyName, before);
			_error = null;
		}

		/// <summary>
		/// Redo last undone change
		/// </summary>
		public void Redo()
		{
			if (RedoStack.Count == 0 || !UndoEnabled)
			{
				return;
			}

			TraceInformation(TraceId.Redo);
			UndoItemOperation op = RedoStack.Pop();

			DataObjectEditMode editMode = Mode;
			Mode = DataObjectEditMode.DoingRedo;

			// Listeners get the new top of the redo stack, or Empty when it is now empty.
			UndoItemOperation topStackObject = RedoStack.Count > 0 ? RedoStack.Peek() : UndoItemOperation.Empty;
			OnRedoListChanged(topStackObject);

			object before = ReflectionHelper.GetPropertyValue(op.PropertyName, this);

			if (this.IsDataObjectList(op.PropertyName))
			{
				TraceInformation(TraceId.Redo, "Route redo to sublist");
				IDataObjectProxyList list = InnerLists[op.PropertyName];
				list.Redo();
			}
			else
			{
				if (this.IsDataObjectType(op.PropertyName))
				{
					TraceInformation(TraceId.Redo, "Route redo to subtype");
					DataObject obj = InnerDataObjects[op.PropertyName];
					obj.Redo();
				}
				else
				{
					ReflectionHelper.SetPropertyValue(op.PropertyName, op.PropertyValue, this);
					if (State != DataObjectStateType.Insert && 
						State != DataObjectStateType.Delete)
					{
						State = DataObjectStateType.Update;
					}
				}
			}
			Mode = editMode;
			// Passing false keeps the remaining redo entries, so several redos can follow one
			// another.
			AddToUndoList(op.PropertyName, before, false);
		}

		/// <summary>
		/// Forces state to a defined state
		/// </summary>
		/// <param name="state">New state to set</param>
		public void SetState(DataObjectStateType state)
		{
			TraceInformation(TraceId.SetState, state.ToString());
			this.State = state;
		}

		/// <summary>
		/// Determines the original value of a certain property
		/// </summary>
		/// <param name="propertyName">Name of the property to lookup</param>
		/// <returns>object containing the original value</returns>
		public object GetOriginalValue(string propertyName)
		{                       
			if (OriginalValues.ContainsKey(propertyName))
			{
				return OriginalValues[propertyName];
			}
			else
			{
				// A property that has not changed since the last accept has no recorded original,
				// so its current value is returned.
				return ReflectionHelper.GetPropertyValue(this, propertyName);
			}
		}

		/// <summary>
		/// Returns all original values
		/// </summary>
		/// <returns>Dictionary with all original values</returns>
		public Dictionary<string, object> GetOriginalValues()
		{
			TraceInformation(TraceId.GetOriginalValues);
			// Returns the live dictionary, so changes made by the caller affect the state cache.
			return OriginalValues;
		}

		#endregion

		#region reflection

		/// <summary>
		/// Gets a value of a certain property
		/// </summary>
		/// <param name="propertyName">Name of the property</param>
		/// <returns>Property value</returns>
		public object GetValue(string propertyName)
		{
			return ReflectionHelper.GetPropertyValue(this, propertyName);
		}

		#endregion

		#region transaction support

		/// <summary>
		/// Enlist in transaction
		/// </summary>
		/// <param name="transaction">transaction to enlist in</param>
		public void EnlistTransaction(Transaction transaction)
		{
			if (transaction == null)
			{
				ArgumentNullException ex = new ArgumentNullException("transaction");
				TraceException(TraceId.EnlistTransaction, ex);
				throw ex;
			}

			TraceInformation(TraceId.EnlistTransaction, transaction.TransactionInformation.LocalIdentifier);
			// A volatile enlistment takes part in the two-phase protocol only in memory.
			transaction.EnlistVolatile(this, EnlistmentOptions.None);
			_isEnlisted = true;
			_transactionId = transaction.TransactionInformation.LocalIdentifier;
		}
		#endregion

		#region reflection functions

		/// <summary>
		/// sets a value to a specific public property
		/// </summary>
		/// <param name="propertyName">Name of the property to set</param>
		/// <param name="value">Value to set</param>
		public void SetValue(string propertyName, object value)
		{
			TraceInformation(TraceId.SetValue, propertyName);
			// Only public properties are found. An unknown name throws an ArgumentException after
			// tracing it.
			PropertyInfo prop = this.GetType().GetProperty(propertyName);
			if (prop != null)
			{
				prop.SetValue(this, value, null);
			}
			else
			{
				ArgumentException ex = new ArgumentException(String.Format("Property name \"{0}\" not found.", propertyName));
				TraceException(TraceId.SetValue, ex);
				throw ex;
			}
		}

		/// <summary>
		/// set error information
		/// </summary>
		/// <param name="errorText">Error to set</param>
		public void SetError(string errorText)
		{
			_error = errorText;
		}

		/// <summary>
		/// Gets all validation rules
		/// </summary>
		/// <returns>List of validation rules</returns>
		public List<ValidationRule> GetValidationRules()
		{
			return this.ValidationRules;
		}

		#endregion

		#region INotifyPropertyChanged Members

		/// <summary>
		/// Raised when a property on this object is about to change
		/// </summary>
		public event PropertyChangingEventHandler PropertyChanging;

		/// <summary>
		/// Raises the PropertyChanging event
		/// </summary>
		/// <param name="propertyName">a property name</param>
		protected internal void OnPropertyChanging(string propertyName)
		{

			// Only Edit mode records state, original values and undo data. During DoingUndo and
			// DoingRedo the reflective sets pass straight through to the events, so replaying a
			// change never pushes a new undo entry.
			if (Mode == DataObjectEditMode.Edit)
			{
				object oldValue = ReflectionHelper.GetPropertyValue(propertyName, this);
				if (State != DataObjectStateType.Insert && 
						State != DataObjectStateType.Delete)
				{
					TraceInformation(TraceId.OnPropertyChanging, propertyName);
					State = DataObjectStateType.Update;
					// The first old value seen after the last accept or reset becomes the
					// original, and later edits never overwrite it. List and sub-object properties
					// are skipped because they keep their own originals.
					if (!OriginalValues.ContainsKey(propertyName) && !this.IsDataObjectList(propertyName) && !this.IsDataObjectType(propertyName))
					{
						OriginalValues.Add(propertyName, oldValue);
					}
				}

				// Holds the old value until the matching OnPropertyChanged, which turns it into
				// the undo entry.
				_lastChange = new KeyValuePair<string, object>(propertyName, oldValue);

				OnBeginEditItem();
				if (Transaction.Current != null && Transaction.Current.TransactionInformation.Status == TransactionStatus.Active)
				{
					// Enlists once per transaction and names the next undo entry after the
					// transaction id. That entry is the change now being made, so a rollback
					// undoes back to and including it.
					if (!_isEnlisted)
					{
						EnlistTransaction(Transaction.Current);
						SetUndoPoint(_transactionId);
					}
				}
			}

			if (this.PropertyChanging != null)
			{
				this.PropertyChanging(this, new PropertyChangingEventArgs(propertyName));
			}
		}

		/// <summary>
		/// Raised when a property on this object changes
		/// </summary>
		public event PropertyChangedEventHandler PropertyChanged;

		/// <summary>
		/// Raises the PropertyChanged event
		/// </summary>
		/// <param name="propertyName">A property name</param>
		protected internal virtual void OnPropertyChanged(string propertyName)
		{
			if (Mode == DataObjectEditMode.Edit && State != DataObjectStateType.Delete)
			{
				TraceInformation(TraceId.OnPropertyChanged, propertyName);

				// A change is recorded only when OnPropertyChanging ran for the same property just
				// before. A mismatch throws, so every setter must call the pair in this order.
				if (_lastChange.Key == propertyName)
				{
					// A fresh edit clears the redo stack, as in usual undo/redo behaviour.
					AddToUndoList(propertyName, _lastChange.Value, true);
				}
				else
				{
					InvalidOperationException ex = new InvalidOperationException(
						  string.Format("The property \"{0}\" in the data contract don't call OnPropertyChanging!", propertyName));
					TraceException(TraceId.OnPropertyChanged, ex);
					throw ex;
				}
			}

			if (this.PropertyChanged != null)
			{
				this.PropertyChanged(this, new PropertyChangedEventArgs(propertyName));
			}

		}

		/// <summary>
		/// Raises the PropertyChanged event for a given propery without raising state change
		/// </summary>
		/// <param name="propertyName">A computed property name</param>
		protected internal virtual void OnComputedPropertyChanged(string propertyName)
		{
			// Skips undo and state tracking, so no OnPropertyChanging call is needed first.
			if (this.PropertyChanged != null)
			{
				this.PropertyChanged(this, new PropertyChangedEventArgs(propertyName));
			}
		}

		#endregion

		#region IDataErrorInfo Members

		/// <summary>
		/// Gets the error information
		/// </summary>
		[Browsable(false)]
		[Display(AutoGenerateField = false)]
		public string Error
		{
			get
			{
				// An error set with SetError takes precedence over rule validation until accept,
				// reject, undo or cancel clears it.
				if (!string.IsNullOrEmpty(_error))
				{
					return _error;
				}

				// Returns the first non-empty rule message over all filtered properties. Otherwise
				// it returns the last rule result, which is null or empty.
				IEnumerable<PropertyInfo> properties = ReflectionHelper.GetFilteredPropertyInfos(this);
				string validationException = null;
				foreach (PropertyInfo propInfo in properties)
				{
					foreach (ValidationRule rule in ValidationRules)
					{
						validationException = rule.Validate(this, propInfo.Name);
						if (!string.IsNullOrEmpty(validationException))
						{
							return validationException;
						}
					}

					validationException = this[propInfo.Name];
					if (!string.IsNullOrEmpty(validationException))
					{
						return validationException;
					}
				}

				return validationException;
			}
		}

		/// <summary>
		/// Validates a given column name. Assigns validation rules, if available
		/// </summary>
		[Browsable(false)]
		[Display(AutoGenerateField = false)]
		public virtual string this[string columnName]
		{
			get
			{
				string validationException = null;
				foreach (ValidationRule rule in ValidationRules)
				{
					// The first non-empty message wins. With no rules the result is null.
					validationException = rule.Validate(this, columnName);
					if (!string.IsNullOrEmpty(validationException))
					{
						return validationException;
					}
				}

				return validationException;
			}
		}

		/// <summary>
		/// Validates a given property
		/// </summary>
		/// <param name="propertyName">Name of the property to validate</param>
		/// <returns>Validation error, or the result of the last rule if no validation error occurs</returns>
		protected virtual string Validate(string propertyName)
		{
			return this[propertyName];
		}
		#endregion

		#region IResourceManager implement

		#region Implementation of IEnlistmentNotification

		/// <summary>
		/// Commits objects on transaction
		/// </summary>
		/// <param name="enlistment">Transaction enlistment</param>
		void IEnlistmentNotification.Commit(Enlistment enlistment)
		{
			_isEnlisted = false;
			TraceInformation(TraceId.Commit);
		}

		/// <summary>
		/// Informs the object of an in doubt state
		/// </summary>
		/// <param name="enlistment">Transaction enlistment</param>
		void IEnlistmentNotification.InDoubt(Enlistment enlistment)
		{
			TraceInformation(TraceId.InDoubt);
			enlistment.Done();
		}

		/// <summary>
		/// Prepares the object (no action will be performed on this object)
		/// </summary>
		/// <param name="preparingEnlistment">Transaction enlistment</param>
		void IEnlistmentNotification.Prepare(PreparingEnlistment preparingEnlistment)
		{
			TraceInformation(TraceId.Prepare);
			// Always votes prepared because there is no durable work to do.
			preparingEnlistment.Prepared();
		}

		/// <summary>
		/// Rollbacks the changes on this object
		/// </summary>
		/// <param name="enlistment">Transaction enlistment</param>
		void IEnlistmentNotification.Rollback(Enlistment enlistment)
		{
			_isEnlisted = false;
			TraceInformation(TraceId.Rollback);
			// The transaction id was set as an undo point on the first change made inside the
			// transaction, so rolling back undoes every change made since then.
			if (!string.IsNullOrEmpty(_transactionId))
			{
				this.Undo(_transactionId);
			}
		}

		#endregion

		#region IEditableObject
		void IEditableObject.BeginEdit()
		{
			TraceInformation(TraceId.IEditableObjectBeginEdit);
			// Only flags the next recorded change as the start of the edit. Mode is not changed.
			_isEditing = true;
			OnBeginEditItem();
		}

		void IEditableObject.CancelEdit()
		{
			TraceInformation(TraceId.IEditableObjectCancelEdit);
			OnCancelEditItem();
			_error = null;
		}

		void IEditableObject.EndEdit()
		{
			TraceInformation(TraceId.IEditableObjectEndEdit);
			OnEndEditItem();
		}
		#endregion
		#endregion
	}
}
