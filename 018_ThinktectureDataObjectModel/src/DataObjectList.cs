using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;
using System.Diagnostics;
using System.Linq;
using System.Reflection;
using System.Runtime.Serialization;
using System.Security.Permissions;
using System.Security.Principal;
using System.Text;
using System.Threading;
using System.Transactions;

namespace Thinktecture.DataObjectModel
{
  /// <summary>
  /// Is used to store and maintain a list of data objects. In addition to the standard list methods, 
  /// it provides methods for saving/accepting or discarding/rejecting changes that were made since 
  /// the last save/accept operation. It can also be used to get information about the changes that 
  /// were made since the last save/accept operation. Another feature of this class is to send 
  /// notifications when any changes were made.
  /// </summary>
  /// <typeparam name="T">Specifies the type of the data objects</typeparam>
  [Serializable]
  [CollectionDataContract]
  [DefaultProperty("ListName")]
  public partial class DataObjectList<T> : BindingList<T>, IDataObjectProxyList, IEnlistmentNotification, IListSource
      where T : DataObject
  {
    enum TraceId
    {
      RegisterPropertyChanged,
      UnregisterPropertyChanged,
      OnPropertyChanged,
      OnListChanged,
      RemoveItem,
      ResetStateCache,
      AcceptChanges,
      RejectChanges,
      AddToUndoList,
      AddToRedoList,
      SetUndoPoint,
      GetChanges,
      MergeItems,
      UndoPoint,
      Undo,
      Redo,
      EnlistTransaction,
      Commit,
      InDoubt,
      Prepare,
      Rollback,
      GetProxyObject,
      GetDataObject,
      ChangeItem,
      FindItem
    }

    private static TraceSource _traceSource;

    private bool _undoEnabled;
    private string _lastUndoPointName;
    private bool _isEditing;
    internal bool ListAction;
    private List<DataObjectView<T>> _views;
    private bool _isEnlisted;
    private IDataPermissionProvider _permissionProvider;
    private bool _checkRowLevelPermissions;

    private EventHandler<DataObjectListUndoListChangedEventArgs> _undoListChangedHandler;
    private EventHandler<DataObjectListUndoListChangedEventArgs> _redoListChangedHandler;
    private EventHandler<DataObjectListChangedEventArgs> _collectionChangedHandler;

    private object _lockObject = new object();

    private string _transactionId = String.Empty;

    /// <summary>
    /// Creates a new instance of DataObjectList
    /// </summary>
    public DataObjectList()
    {
      _traceSource = new TraceSource("DataObjectList");

      _views = new List<DataObjectView<T>>();

      ValidationRules = new List<ValidationRule>();

      UndoEnabled = true;

      // default editing mode
      Mode = DataObjectEditMode.Read;

      RedoStack = new Stack<UndoListOperation<T>>();
      UndoStack = new Stack<UndoListOperation<T>>();
      DeletedItems = new List<T>();
      RaiseListChangedEvents = true;

      PrimaryKeyFields = new List<string>();
      DefaultView = new DataObjectView<T>(this);

      _isEditing = false;
    }

    /// <summary>
    /// Creates a new instance of DataObjectList with specified primary key fields.
    /// </summary>
    /// <param name="primaryKeyFields">Specifies the primary key fields of the data object contained in this list.</param>
    public DataObjectList(params string[] primaryKeyFields) : this()
    {
      foreach (var keyField in primaryKeyFields)
      {
        PrimaryKeyFields.Add(keyField);
      }

      IterateItems(item =>
      {
        item.Initialize();

        item.ValidationRules = ValidationRules;
      });
    }

    /// <summary>
    /// Creates a new instance of DataObjectList with specified primary key fields.
    /// </summary>
    /// <param name="primaryKeyFields">Specifies the primary key fields of the data object contained in this list.</param>
    public DataObjectList(List<string> primaryKeyFields) : this()
    {
      PrimaryKeyFields = primaryKeyFields;

      IterateItems(item =>
      {
        item.Initialize();

        item.ValidationRules = ValidationRules;
      });
    }

    /// <summary>
    /// Creates a new instance of DataObjectList and fills it with the data from the specified list.
    /// </summary>
    /// <param name="list">Specifies the list that is used to fill the list.</param>
    /// <param name="primaryKeyFields">Specifies the primary key fields of the data object contained in this list.</param>
    public DataObjectList(IEnumerable<T> list, params string[] primaryKeyFields) : this(primaryKeyFields)
    {
      foreach (T item in list)
      {
        item.Initialize();

        item.ValidationRules = ValidationRules;

        base.Add(item);
      }
    }

    /// <summary>
    /// Creates a new instance of DataObjectList and fills it with the data from the specified list.
    /// </summary>
    /// <param name="list">Specifies the list that is used to fill the list.</param>
    /// <param name="primaryKeyFields">Specifies the primary key fields of the data object contained in this list.</param>
    public DataObjectList(IEnumerable<T> list, List<string> primaryKeyFields) : this(primaryKeyFields)
    {
      foreach (T item in list)
      {
        item.Initialize();

        item.ValidationRules = ValidationRules;

        base.Add(item);
      }
    }

    /// <summary>
    /// Specifies the primary key fields of the data object contained in this list.
    /// </summary>
    [DataMember]
    [Browsable(false)]
    [Display(AutoGenerateField = false)]
    public List<string> PrimaryKeyFields { get; set; }

    /// <summary>
    /// Contains all items that were deleted since the last save/accept operation.
    /// </summary>
    [Display(AutoGenerateField = false)]
    [Browsable(false)]
    internal List<T> DeletedItems { get; private set; }

    /// <summary>
    /// Specifies the current editing mode. This mode is used to monitor changes in the items.
    /// </summary>
    [DataMember]
    [Display(AutoGenerateField=false)]
    [Browsable(false)]
    public DataObjectEditMode Mode { get; internal set; }

    /// <summary>
    /// Contains all operations which can be undone.
    /// </summary>
    [Display(AutoGenerateField = false)]
    [Browsable(false)]
    internal Stack<UndoListOperation<T>> UndoStack { get; private set; }

    /// <summary>
    /// Contains all operations which can be redone.
    /// </summary>
    [Display(AutoGenerateField = false)]
    [Browsable(false)]
    internal Stack<UndoListOperation<T>> RedoStack { get; private set; }

    /// <summary>
    /// Specifies whether undo/redo is enabled or not.
    /// </summary>
    [Display(AutoGenerateField = false)]
    [Browsable(false)]
    public bool UndoEnabled
    {
      get { return _undoEnabled; }
      set
      {
        _undoEnabled = value;
        
        IterateItems(item =>
        {
          item.UndoEnabled = value;
        });
      }
    }

    /// <summary>
    /// Indicates whether the list has errors.
    /// </summary>
    [Display(AutoGenerateField = false)]
    [Browsable(false)]
    public bool HasErrors
    {
      get
      {
        foreach (T item in this)
        {
          if (String.IsNullOrEmpty(item.Error) == false)
          {
            return true;
          }
        }
        return false;
      }
    }

    /// <summary>
    /// Indicates whether the list has changes.
    /// </summary>
    [Display(AutoGenerateField = false)]
    [Browsable(false)]
    public bool HasChanges
    {
      get
      {
        return this.Count(item => item.State == DataObjectStateType.Update)
            + this.Count(item => item.State == DataObjectStateType.Insert)
            + DeletedItems.Count > 0;
      }
    }

    /// <summary>
    /// Gets this <see cref="DataObjectList&lt;T&gt;"/> as <see cref="DataObjectView&lt;T&gt;"/>.
    /// </summary>
    [Display(AutoGenerateField = false)]
    [Browsable(false)]
    public DataObjectView<T> DefaultView { get; private set; }

    /// <summary>
    /// Gets a list of <see cref="ValidationRule&lt;T&gt;"/> objects that are used to validate the data.
    /// </summary>
    [Display(AutoGenerateField = false)]
    [Browsable(false)]
    public List<ValidationRule> ValidationRules { get; private set; }

    /// <summary>
    /// Overridden. Specifies whether editing items in this list is allowed.
    /// </summary>
    [Display(AutoGenerateField = false)]
    [Browsable(false)]
    public new bool AllowEdit
    {
      get
      {
        return base.AllowEdit;
      }
      set
      {
        if (value != base.AllowEdit)
        {
          base.AllowEdit = value;

          _views.ForEach(v => v.AllowEdit = value);
        }
      }
    }

    /// <summary>
    /// Overridden. Specifies whether new items can be added to this list.
    /// </summary>
    [Display(AutoGenerateField = false)]
    [Browsable(false)]
    public new bool AllowNew
    {
      get
      {
        return base.AllowNew;
      }
      set
      {
        if (value != base.AllowNew)
        {
          base.AllowNew = value;

          _views.ForEach(v => v.AllowNew = value);
        }
      }
    }

    /// <summary>
    /// Overridden. Specifies whether items can be removed from this list.
    /// </summary>
    [Display(AutoGenerateField = false)]
    [Browsable(false)]
    public new bool AllowRemove
    {
      get
      {
        return base.AllowRemove;
      }
      set
      {
        if (value != base.AllowRemove)
        {
          base.AllowRemove = value;

          _views.ForEach(v => v.AllowRemove = value);
        }
      }
    }

    /// <summary>
    /// Notifies that something in the undo list changed.
    /// </summary>
    public event EventHandler<DataObjectListUndoListChangedEventArgs<T>> UndoListChanged;

    /// <summary>
    /// Invokes the UndoListChanged event.
    /// </summary>
    /// <param name="operation"></param>
    protected virtual void OnUndoListChanged(UndoListOperation<T> operation)
    {
      if (UndoListChanged != null)
      {
        UndoListChanged(this, new DataObjectListUndoListChangedEventArgs<T>(operation, UndoStack.Count));
      }

      OnUndoListChangedUntyped(operation.ToUndoListOperation());
    }

    /// <summary>
    /// Notifies that something in the redo list changed.
    /// </summary>
    public event EventHandler<DataObjectListUndoListChangedEventArgs<T>> RedoListChanged;

    /// <summary>
    /// Invokes the RedoListChanged event.
    /// </summary>
    /// <param name="operation"></param>
    protected virtual void OnRedoListChanged(UndoListOperation<T> operation)
    {
      if (RedoListChanged != null)
      {
        RedoListChanged(this, new DataObjectListUndoListChangedEventArgs<T>(operation, RedoStack.Count));
      }

      OnRedoListChangedUntyped(operation.ToUndoListOperation());
    }

    /// <summary>
    /// Notifies that the data object list content/structure has changed.
    /// </summary>
    public event EventHandler<DataObjectListChangedEventArgs<T>> DataObjectListChanged;

    /// <summary>
    /// Invokes the DataObjectListChanged event.
    /// </summary>
    /// <param name="changedItem">Specifies the item that was changed.</param>
    protected virtual void OnDataObjectListChanged(T changedItem)
    {
      if (DataObjectListChanged != null)
      {
        DataObjectListChanged(this, new DataObjectListChangedEventArgs<T>(changedItem));
      }

      OnDataObjectListChangedUntyped(new DataObjectListChangedEventArgs(changedItem));
    }

    private static void TraceInformation(TraceId id)
    {
      TraceInformation(id, String.Empty);
    }

    private static void TraceInformation(TraceId id, string message)
    {
      _traceSource.TraceEvent(TraceEventType.Information, (int)id, new StringBuilder(id.ToString()).Append(": ").Append(message).ToString());
    }

    private static void TraceWarning(TraceId id, string warning)
    {
      _traceSource.TraceEvent(TraceEventType.Warning, (int)id, new StringBuilder(id.ToString()).Append(": ").Append(warning).ToString());
    }

    private static void TraceException(TraceId id, Exception ex)
    {
      _traceSource.TraceEvent(TraceEventType.Warning, (int)id, new StringBuilder(id.ToString()).Append(": ").Append(ex.ToString()).ToString());
    }

    internal void RegisterView(DataObjectView<T> view)
    {
      view.ListChanged += OnViewListChanged;

      _views.Add(view);
    }

    private void OnViewListChanged(object sender, ListChangedEventArgs e)
    {
      DataObjectView<T> view = sender as DataObjectView<T>;

      if (view == null)
      {
        return;
      }
      if (view.ListAction == false && e.ListChangedType == ListChangedType.ItemAdded)
      {
        try
        {
          ListAction = true;

          _traceSource.TraceInformation(string.Format("View.ListChanged.Add, Index={0}", e.NewIndex));

          T item = view[e.NewIndex];
          Add(item);

          foreach (DataObjectView<T> otherView in _views)
          {
            if (otherView.Equals(view) == false)
            {
              otherView.OnListItemAdded(item);
            }
          }
        }
        finally
        {
          ListAction = false;
        }
      }
    }

    private int FindViewItem(DataObjectView<T> view, int listIndex)
    {
      int result = -1;

      for (int i = 0; i < view.Count; i++)
      {
        T item = view[i];

        if (item.Equals(this[listIndex]))
        {
          result = i;
          break;
        }
      }

      return result;
    }

    private void IterateItems(Action<T> action)
    {
      foreach (T item in this)
      {
        action(item);
      }
    }

    /// <summary>
    /// Resets the list without moving the contained items to the DataObjectState.Unchanged state.
    /// </summary>
    /// <param name="action"></param>
    /// <param name="reject"></param>
    internal void ResetStateCache(Action<T> action, bool reject)
    {
      TraceInformation(TraceId.ResetStateCache);

      EndEdit();

      if (reject)
      {
        DeletedItems.ForEach(item => Add(item));
      }

      IterateItems(item => action(item));

      DeletedItems.Clear();

      UndoStack.Clear();
      OnUndoListChanged(UndoListOperation<T>.Empty);

      RedoStack.Clear();
      OnRedoListChanged(UndoListOperation<T>.Empty);

      BeginEdit();

      OnDataObjectListChanged(null);
    }

    private void RegisterPropertyChanged(T item)
    {
      TraceInformation(TraceId.RegisterPropertyChanged, item.ToString());

      item.PropertyChanged += OnPropertyChanged;

      item.UndoListChanged += OnObjectUndoListChanged;

      item.RedoListChanged += OnObjectRedoListChanged;

      item.BeginEditItem += OnBeginEditItem;
      item.CancelEditItem += OnCancelEditItem;
      item.EndEditItem += OnEndEditItem;
    }

    private void UnregisterPropertyChanged(T item)
    {
      TraceInformation(TraceId.UnregisterPropertyChanged, item.ToString());

      item.PropertyChanged -= OnPropertyChanged;

      item.UndoListChanged -= OnObjectUndoListChanged;

      item.RedoListChanged -= OnObjectRedoListChanged;

      item.BeginEditItem -= OnBeginEditItem;
      item.CancelEditItem -= OnCancelEditItem;
      item.EndEditItem -= OnEndEditItem;
    }

    private void AddToUndoList(T item, DataObjectStateType operation, int index, bool clearRedoList)
    {
      if (UndoEnabled == false)
      {
        return;
      }

      UndoListOperation<T> undoOp = new UndoListOperation<T>(item, operation, index);
      if (String.IsNullOrEmpty(_lastUndoPointName) == false)
      {
        undoOp.Name = _lastUndoPointName;
        _lastUndoPointName = null;
      }

      undoOp.IsEditing = _isEditing;

      // reset this marker to prevent wrong flags if no edit item call is available
      _isEditing = false;

      UndoItemOperation itemOp = item.UndoStack.Count > 0 ? item.UndoStack.Peek() : UndoItemOperation.Empty;

      if (!itemOp.IsEmpty)
      {
        undoOp.IsEditing = itemOp.IsEditing;
      }

      TraceInformation(TraceId.AddToUndoList, undoOp.ToString());

      UndoStack.Push(undoOp);

      OnUndoListChanged(undoOp);

      if (clearRedoList)
      {
        RedoStack.Clear();
        OnRedoListChanged(UndoListOperation<T>.Empty);
      }
    }

    private void AddToRedoList(T item, DataObjectStateType operation, int index)
    {
      if (UndoEnabled == false)
      {
        return;
      }

      TraceInformation(TraceId.AddToRedoList, operation.ToString().Replace("DataObjectStateType.", "") + ": " + item.ToString());

      UndoListOperation<T> undoOp = new UndoListOperation<T>(item, operation, index);
      RedoStack.Push(undoOp);

      OnRedoListChanged(undoOp);
    }

    private bool UndoToPoint(string undoPointName)
    {
      UndoListOperation<T> top = UndoStack.Count > 0 ? UndoStack.Peek() : UndoListOperation<T>.Empty;

      Undo();

      if (!top.IsEmpty && top.Name != null && top.Name.Equals(undoPointName))
      {
        return true;
      }

      UndoListOperation<T> peek = UndoStack.Count > 0 ? UndoStack.Peek() : UndoListOperation<T>.Empty;

      if (!peek.IsEmpty)
      {
        if (peek.Name != null && peek.Name.Equals(undoPointName))
        {
          Undo();

          return true;
        }

        bool success = false;

        while (!success)
        {
          success = UndoToPoint(undoPointName);

          if (success)
          {
            return true;
          }
        }
      }

      return true;
    }

    private bool UndoToBeginEdit()
    {
      if (_isEditing)
      {
        return true;
      }

      UndoListOperation<T> top = UndoStack.Count > 0 ? UndoStack.Peek() : UndoListOperation<T>.Empty;

      Undo();

      if (!top.IsEmpty && top.IsEditing)
      {
        return true;
      }

      UndoListOperation<T> peek = UndoStack.Count > 0 ? UndoStack.Peek() : UndoListOperation<T>.Empty;

      if (!peek.IsEmpty)
      {
        if (peek.IsEditing)
        {
          Undo();

          return true;
        }

        bool success = false;

        while (!success)
        {
          success = UndoToBeginEdit();

          if (success)
          {
            return true;
          }
        }
      }

      return true;
    }

    internal void ApplyListOperationPermissions()
    {
      if (PermissionProvider != null)
      {
        IPrincipal principal = Thread.CurrentPrincipal;

        DataOperationPermissionType perm = PermissionProvider.GetListOperationPermissions(principal, typeof(T));

        if ((perm & DataOperationPermissionType.Insert) != DataOperationPermissionType.Insert)
        {
          AllowNew = false;
        }

        if ((perm & DataOperationPermissionType.Delete) != DataOperationPermissionType.Delete)
        {
          AllowRemove = false;
        }

        if ((perm & DataOperationPermissionType.Update) != DataOperationPermissionType.Update)
        {
          AllowEdit = false;
        }
      }
    }

    internal bool ApplyRowOperationPermission(DataOperationPermissionType operationType, DataObject row)
    {
      if (PermissionProvider != null)
      {
        IPrincipal principal = Thread.CurrentPrincipal;

        return PermissionProvider.CheckRowOperationPermission(principal, row, operationType);
      }

      return true;
    }

    internal void ApplyColumnPermissions()
    {
      PropertyInfo[] infos = typeof(T).GetProperties(BindingFlags.Public | BindingFlags.Instance);

      foreach (PropertyInfo item in infos)
      {
        ApplyColumnPermission(item.Name);
      }
    }

    internal void ApplyColumnPermission(string columnName)
    {
      if (PermissionProvider != null)
      {
        IPrincipal principal = Thread.CurrentPrincipal;

        DataColumnRestrictionType restriction = PermissionProvider.CheckColumnRestriction(principal, typeof(T), columnName);

        foreach (DataObjectView<T> view in _views)
        {
          if (restriction == DataColumnRestrictionType.Hidden)
          {
            DisplayAttributeInfo info = view.ColumnAttributes[columnName];

            if (info != null)
            {
              info.Browsable = false;
            }
          }
          else if (restriction == DataColumnRestrictionType.ReadOnly)
          {
            DisplayAttributeInfo info = view.ColumnAttributes[columnName];

            if (info != null)
            {
              info.ReadOnly = true;
            }
          }
          else if (restriction == DataColumnRestrictionType.Unrestricted)
          {
            DisplayAttributeInfo info = view.ColumnAttributes[columnName];

            if (info != null)
            {
              info.Browsable = true;
              info.ReadOnly = false;
            }
          }
        }
      }
    }

    internal bool CheckDeletePermission(T item)
    {
      if (item == null)
      {
        return true;
      }
      if (item.State == DataObjectStateType.Insert)
      {
        return true;
      }

      if (AllowRemove == false)
      {
        return false;
      }

      if (_checkRowLevelPermissions && PermissionProvider != null && ApplyRowOperationPermission(DataOperationPermissionType.Delete, item) == false)
      {
        return false;
      }

      return true;
    }

    private void OnPropertyChanged(object sender, PropertyChangedEventArgs e)
    {
      if (Mode == DataObjectEditMode.Edit)
      {
        T item = sender as T;

        if (item.State != DataObjectStateType.Insert && item.State != DataObjectStateType.Delete)
        {
          item.State = DataObjectStateType.Update;

          TraceInformation(TraceId.OnPropertyChanged, String.Format("{0}: {1}", item.State.ToString().Replace("DataObjectStateType.", ""), e.PropertyName));
        }

        RedoStack.Clear();
        OnRedoListChanged(UndoListOperation<T>.Empty);

        OnDataObjectListChanged(item);
      }
    }

    private void OnBeginEditItem(object sender, EventArgs e)
    {
      _isEditing = true;
    }

    private void OnCancelEditItem(object sender, EventArgs e)
    {
      UndoToBeginEdit();
    }

    private void OnEndEditItem(object sender, EventArgs e)
    {
      // do nothing
    }

    private void OnObjectUndoListChanged(object sender, DataObjectUndoListChangedEventArgs e)
    {
      T item = (T)sender;

      if (item.Mode == DataObjectEditMode.Edit)
      {
        AddToUndoList((T)sender, DataObjectStateType.Update, 0, false);
      }
    }

    private void OnObjectRedoListChanged(object sender, DataObjectUndoListChangedEventArgs e)
    {
      T item = (T)sender;

      if (item.Mode == DataObjectEditMode.Edit)
      {
        AddToRedoList((T)sender, DataObjectStateType.Update, 0);
      }
    }

    protected override void OnListChanged(ListChangedEventArgs e)
    {
      base.OnListChanged(e);

      if (Count <= e.NewIndex || e.NewIndex == -1)
      {
        // Do nothing if item index is invalid
        return;
      }

      T item = this[e.NewIndex];
      
      if (e.ListChangedType == ListChangedType.ItemAdded)
      {
        RegisterPropertyChanged(item);

        item.Mode = Mode;
        item.ValidationRules = ValidationRules;
      }

      if (Mode != DataObjectEditMode.Read && e.ListChangedType == ListChangedType.ItemAdded)
      {
        if (Mode == DataObjectEditMode.Edit)
        {
          item.State = DataObjectStateType.Insert;

          if (Transaction.Current != null && Transaction.Current.TransactionInformation.Status == TransactionStatus.Active)
          {
            if (_isEnlisted == false)
            {
              EnlistTransaction(Transaction.Current);
              SetUndoPoint(_transactionId);
            }
          }

          AddToUndoList(item, DataObjectStateType.Insert, e.NewIndex, true);
        }

        OnDataObjectListChanged(item);

        TraceInformation(TraceId.OnListChanged, e.ListChangedType.ToString().Replace("ListChanged.", ""));
      }
    }

    /// <summary>
    /// Removes the data object that represents the specified bindable object from the list.
    /// </summary>
    /// <param name="item"></param>
    public new void Remove(T item)
    {
      CheckDeletePermission(item);

      base.Remove(item);
    }

    /// <summary>
    /// Removes the data object that represents the specified bindable object from the list.
    /// </summary>
    /// <param name="index">Specifies the index of the item in the list that should be removed.</param>
    public new void RemoveAt(int index)
    {
      T item = this[index];

      CheckDeletePermission(item);

      base.RemoveAt(index);
    }

    protected override void RemoveItem(int index)
    {
      if (index >= Count)
      {
        IndexOutOfRangeException ex = new IndexOutOfRangeException();

        TraceException(TraceId.RemoveItem, ex);

        throw ex;
      }

      T item = this[index];

      if (!CheckDeletePermission(item))
      {
        return;
      }

      TraceInformation(TraceId.RemoveItem, index + "[" + item + "]");

      if (Mode == DataObjectEditMode.Edit && item.State != DataObjectStateType.Insert)
      {
        item.State = DataObjectStateType.Delete;

        DeletedItems.Add(item);

        if (Transaction.Current != null && _isEnlisted == false)
        {
          EnlistTransaction(Transaction.Current);
          SetUndoPoint(_transactionId);
        }
      }

      UnregisterPropertyChanged(item);

      bool changedPerm = false;

      try
      {
        // remove the items
        if (AllowRemove == false)
        {
          AllowRemove = true;
          changedPerm = true;
        }

        // remove all references in views
        foreach (DataObjectView<T> view in _views)
        {
          if (view.ListAction == false)
          {
            int viewIndex = FindViewItem(view, index);

            if (viewIndex != -1)
            {
              ListAction = true;
              view.List.ListAction = true;

              view.RemoveAt(viewIndex);

              view.List.ListAction = false;
              ListAction = false;
            }
          }
        }

        base.RemoveItem(index);
      }
      finally
      {
        if (changedPerm)
        {
          AllowRemove = false;
        }
      }

        // Add this operation to undo list
        if (Mode == DataObjectEditMode.Edit)
        {
          AddToUndoList(item, DataObjectStateType.Delete, index, true);
        }

      OnDataObjectListChanged(item);
    }

    protected override void ClearItems()
    {
      _views.ForEach(view => view.Clear());

      base.ClearItems();
    }

    protected override void SetItem(int index, T item)
    {
      base.SetItem(index, item);

      _views.ForEach(view => view.SetItemCore(index, item));
    }

    /// <summary>
    /// Starts the edit process. This method sets the editing mode to DataObjectEditingMode.Edit 
    /// and initialized the proxy objects for change detecting.
    /// </summary>
    public void BeginEdit()
    {
      if(this.Count > 0)
      {
        T item = this[0];

        if(item.UndoStack == null)
        {
          IterateItems(i => i.Initialize());
        }
      }

      IterateItems(delegate(T item)
      {
        item.PermissionProvider = PermissionProvider;
      });

      IterateItems(item => item.BeginEdit());

      Mode = DataObjectEditMode.Edit;
    }

    /// <summary>
    /// Finishes the edit process without saving the changes in the database. After that the 
    /// items are read-only. The editting mode will be set to DataObjectEditingMode.Read 
    /// and the date object states are maintained.
    /// </summary>
    public void EndEdit()
    {
      IterateItems(item => item.EndEdit());

      Mode = DataObjectEditMode.Read;
    }

    /// <summary>
    /// Sets the date object state of all containing data objects to DataObjectState.Unchanged. This method
    /// deletes everything that was marked as deleted, updated or inserted and clears the undo and redo lists. 
    /// Unlike RejectChanges(), this method assumes that all data objects are synchronized with the data store and only
    /// resets the change information.
    /// </summary>
    public void AcceptChanges()
    {
      TraceInformation(TraceId.AcceptChanges);

      ResetStateCache(item => item.AcceptChanges(), false);
    }

    /// <summary>
    /// Sets the date object statr of all containing data objects to DataObjectState.Unchanged. This method
    /// undos everything that was marked as deleted, updated or inserted and clears the undo and redo lists. 
    /// Unlike AcceptChanges(), this method assumes that all data objects are not synchronized with the data store and needs to 
    /// reset the data objects and to discard all changes.
    /// </summary>
    public void RejectChanges()
    {
      TraceInformation(TraceId.RejectChanges);

      ResetStateCache(item => item.RejectChanges(), true);
    }

    /// <summary>
    /// Gets the non-empty return values of the Error property of all contained items as dictionary.
    /// </summary>
    public Dictionary<T, string> GetErrors()
    {
      Dictionary<T, string> items = new Dictionary<T, string>();

      foreach (T item in this)
      {
        string error = item.Error;

        if (String.IsNullOrEmpty(error) == false)
        {
          items.Add(item, error);
        }
      }

      return items;
    }

    /// <summary>
    /// Enlists the specified transaction and includes this list in the transaction.
    /// </summary>
    /// <param name="transaction">Specifies a local or a distributed transactions.</param>
    public void EnlistTransaction(Transaction transaction)
    {
      if (transaction == null)
      {
        ArgumentNullException ex = new ArgumentNullException("transaction");

        TraceException(TraceId.EnlistTransaction, ex);

        throw ex;
      }

      _isEnlisted = true;

      _transactionId = transaction.TransactionInformation.LocalIdentifier;
      transaction.EnlistVolatile(this, EnlistmentOptions.None);
    }

    /// <summary>
    /// Sets a point in the undo/redo stack to use to undo/redo a group of operations.
    /// </summary>
    /// <param name="name">Specifies the name of the undo point.</param>
    public void SetUndoPoint(string name)
    {
      TraceInformation(TraceId.SetUndoPoint, name);

      _lastUndoPointName = name;
    }

    /// <summary>
    /// Undoes all operations to the specified undo point.
    /// </summary>
    /// <param name="undoPointName">Specifies the name of the undo point to undo to.</param>
    public void Undo(string undoPointName)
    {
      TraceInformation(TraceId.UndoPoint, undoPointName);

      UndoToPoint(undoPointName);
    }

    /// <summary>
    /// Undo the last change was made in the list.
    /// </summary>
    public void Undo()
    {
      if (UndoStack.Count == 0 || UndoEnabled == false)
      {
        return;
      }

      UndoListOperation<T> operation = UndoStack.Pop();

      UndoListOperation<T> peek = UndoStack.Count > 0 ? UndoStack.Peek() : UndoListOperation<T>.Empty;

      OnUndoListChanged(peek);

      DataObjectEditMode originalMode = Mode;
      Mode = DataObjectEditMode.DoingUndo;

      TraceInformation(TraceId.Undo, operation.ToString());

      if (operation.Operation == DataObjectStateType.Update)
      {
        T item = operation.Item;

        item.Undo();
      }
      else if (operation.Operation == DataObjectStateType.Insert)
      {
        RemoveAt(operation.Index);
      }
      else if (operation.Operation == DataObjectStateType.Delete)
      {
        base.Insert(operation.Index, operation.Item);

        if (this.DeletedItems.Contains(operation.Item) == true)
        {
          this.DeletedItems.Remove(operation.Item);
        }

        operation.Item.Mode = originalMode;
      }

      OnDataObjectListChanged(operation.Item);

      Mode = originalMode;

      if (operation.Operation != DataObjectStateType.Update)
      {
        AddToRedoList(operation.Item, operation.Operation, operation.Index);
      }
    }

    /// <summary>
    /// Redo the last change was undone in the list.
    /// </summary>
    public void Redo()
    {
      if (RedoStack.Count == 0 || UndoEnabled == false)
      {
        return;
      }

      UndoListOperation<T> operation = RedoStack.Pop();

      UndoListOperation<T> peek = RedoStack.Count > 0 ? RedoStack.Peek() : UndoListOperation<T>.Empty;

      OnRedoListChanged(peek);

      DataObjectEditMode originalMode = Mode;
      Mode = DataObjectEditMode.DoingRedo;

      TraceInformation(TraceId.Redo, operation.ToString());

      if (operation.Operation == DataObjectStateType.Update)
      {
        T item = operation.Item;

        item.Redo();
      }
      else if (operation.Operation == DataObjectStateType.Insert)
      {
        base.Insert(operation.Index, operation.Item);

        operation.Item.Mode = originalMode;
      }
      else if (operation.Operation == DataObjectStateType.Delete)
      {
        RemoveAt(operation.Index);

        DeletedItems.Add(operation.Item);
      }

      OnDataObjectListChanged(operation.Item);

      Mode = originalMode;

      if (operation.Operation != DataObjectStateType.Update)
      {
        AddToUndoList(operation.Item, operation.Operation, operation.Index, false);
      }
    }

    /// <summary>
    /// Gets a copy of the list with all items that are was added, deleted or updated since the last save/accept operation.
    /// </summary>
    /// <returns></returns>
    public List<T> GetChanges()
    {
      List<T> changedItems = new List<T>(GetChanges(DataObjectStateType.Insert));
      changedItems.AddRange(GetChanges(DataObjectStateType.Delete));
      changedItems.AddRange(GetChanges(DataObjectStateType.Update));

      return changedItems;
    }

    /// <summary>
    /// Gets a copy of the list with all items that are was added, deleted or updated since the last save/accept operation.
    /// </summary>
    /// <returns></returns>
    public List<T> GetChanges(DataObjectStateType state)
    {
      if (state == DataObjectStateType.Update || state == DataObjectStateType.Insert)
      {
        return this.Where(item => item.State == state).ToList();
      }
      else if (state == DataObjectStateType.Delete)
      {
        return this.DeletedItems.ToList();
      }

      ArgumentException ex = new ArgumentException("Only updated, inserted or deleted data can be retrieved.");

      TraceException(TraceId.GetChanges, ex);

      throw ex;
    }

    /// <summary>
    /// Saves all changes that were made since the last save/accept operation to the data store. The specified lambdas are used
    /// to handle the different operations. The return values of the update and insert methods are used to
    /// get new key or timestamp values from updated/inserted table rows and to update the appropriate data object properties with the new
    /// values.
    /// </summary>
    /// <param name="updateMethod">Specifies a Func lambda that is used to update changed rows to the data store.</param>
    /// <param name="insertMethod">Specifies a Func lambda that is used to insert new rows to the data store.</param>
    /// <param name="deleteMethod">Specifies an Action lambda that is used to delete rows in the data store.</param>
    public void SaveChanges(Func<T, T> updateMethod, Func<T, T> insertMethod, Action<T> deleteMethod)
    {
      EndEdit();

      List<T> saveList = GetChanges();

      List<T> updatedItemList = new List<T>();

      Func<T, T> refreshMethod = null;

      DataObjectStateType state = DataObjectStateType.Unchanged;

      foreach (T item in saveList)
      {
        refreshMethod = null;

        switch (item.State)
        {
          case DataObjectStateType.Update:
            refreshMethod = updateMethod;
            state = DataObjectStateType.Update;
            break;
          case DataObjectStateType.Insert:
            refreshMethod = insertMethod;
            state = DataObjectStateType.Insert;
            break;
          case DataObjectStateType.Delete:
            deleteMethod(item);
            state = DataObjectStateType.Delete;
            updatedItemList.Add(item);
            refreshMethod = null;
            break;
        }

        if (refreshMethod != null)
        {
          T updatedItem = refreshMethod(item);
          updatedItem.SetState(state);
          updatedItemList.Add(updatedItem);
        }
      }

      // update object states
      MergeItems(updatedItemList);

      BeginEdit();
    }

    /// <summary>
    /// Creates a new instance of IDataObjectView. Each instance of this interface shares the same 
    /// sort and filter settings, but has its own selection. 
    /// </summary>
    /// <returns></returns>
    public IDataObjectView CreateView()
    {
      return new DataObjectView<T>(this);
    }

    /// <summary>
    /// Creates a new instance of DataObjectView. Each instance of this class shares the same 
    /// sort and filter settings, but has its own selection. 
    /// </summary>
    /// <returns></returns>
    public DataObjectView<T> CreateTypedView()
    {
      return new DataObjectView<T>(this);
    }

    #region IEnlistmentNotification Members

    public void Commit(System.Transactions.Enlistment enlistment)
    {
      _isEnlisted = false;
    }

    public void InDoubt(System.Transactions.Enlistment enlistment)
    {
      enlistment.Done();
    }

    public void Prepare(System.Transactions.PreparingEnlistment preparingEnlistment)
    {
      preparingEnlistment.Prepared();
    }

    public void Rollback(System.Transactions.Enlistment enlistment)
    {
      if (String.IsNullOrEmpty(_transactionId) == false)
      {
        Undo(_transactionId);
      }

      _isEnlisted = false;
    }

    #endregion

    #region IDataObjectList Members

    /// <summary>
    /// Gets this <see cref="IDataObjectProxyList"/> as <see cref="IDataObjectView"/>.
    /// </summary>
    [Display(AutoGenerateField = false)]
    [Browsable(false)]
    IDataObjectView IDataObjectProxyList.DefaultView
    {
      get { return DefaultView; }
    }

    /// <summary>
    /// Gets or sets the permission provider.
    /// </summary>
    [Display(AutoGenerateField = false)]
    [Browsable(false)]
    public IDataPermissionProvider PermissionProvider
    {
      get { return _permissionProvider; }
      set
      {
        if (value != null && value != _permissionProvider)
        {
          _permissionProvider = value;

          RefreshPermissions();

          IterateItems(item => item.PermissionProvider = PermissionProvider);
        }
      }
    }

    /// <summary>
    /// Gets or sets the name that represents the content of this list.
    /// </summary>
    [DataMember]
    public string ListName { get; set; }

    /// <summary>
    /// Returns the data object at the specified index.
    /// </summary>
    /// <param name="index">Specifies the index of the item to return.</param>
    [Browsable(false)]
    [Display(AutoGenerateField = false)]
    DataObject IDataObjectProxyList.this[int index]
    {
      get
      {
        return this[index];
      }
    }

    event EventHandler<DataObjectListUndoListChangedEventArgs> IDataObjectProxyList.UndoListChanged
    {
      add { _undoListChangedHandler += value; }
      remove { _undoListChangedHandler -= value; }
    }

    /// <summary>
    /// Invokes the UndoListChanged event.
    /// </summary>
    protected virtual void OnUndoListChangedUntyped(UndoListOperation operation)
    {
      EventHandler<DataObjectListUndoListChangedEventArgs> handler = _undoListChangedHandler;

      if (handler != null)
      {
        handler(this, new DataObjectListUndoListChangedEventArgs(operation, UndoStack.Count));
      }
    }

    event EventHandler<DataObjectListUndoListChangedEventArgs> IDataObjectProxyList.RedoListChanged
    {
      add { _redoListChangedHandler += value; }
      remove { _redoListChangedHandler -= value; }
    }

    /// <summary>
    /// Invokes the RedoListChanged event.
    /// </summary>
    protected virtual void OnRedoListChangedUntyped(UndoListOperation operation)
    {
      EventHandler<DataObjectListUndoListChangedEventArgs> handler = _redoListChangedHandler;

      if (handler != null)
      {
        handler(this, new DataObjectListUndoListChangedEventArgs(operation, RedoStack.Count));
      }
    }

    event EventHandler<DataObjectListChangedEventArgs> IDataObjectProxyList.DataObjectListChanged
    {
      add { _collectionChangedHandler += value; }
      remove { _collectionChangedHandler -= value; }
    }

    /// <summary>
    /// Invokes the DataObjectListChanged event.
    /// </summary>
    /// <param name="args"></param>
    protected virtual void OnDataObjectListChangedUntyped(DataObjectListChangedEventArgs args)
    {
      EventHandler<DataObjectListChangedEventArgs> handler = _collectionChangedHandler;

      if (handler != null)
      {
        handler(this, args);
      }
    }

    /// <summary>
    /// Gets the value of the specified property from the specified object. This method is used
    /// to get information from the data object without to register as a listener.
    /// </summary>
    /// <param name="obj">Specifies a data object.</param>
    /// <param name="propertyName">Specifies the name of the property.</param>
    object IDataObjectProxyList.GetValue(DataObject obj, string propertyName)
    {
      return obj.GetValue(propertyName);
    }
    
    /// <summary>
    /// Gets the object that wraps the data object at the specified index.
    /// </summary>
    /// <param name="index">Specifies the index of the item to return.</param>
    object IDataObjectProxyList.GetProxyObject(int index)
    {
      if (index < 0 || index >= Count)
      {
        IndexOutOfRangeException ex = new IndexOutOfRangeException();

        TraceException(TraceId.GetProxyObject, ex);

        throw ex;
      }

      T item = this[index];

      return ((IDataObjectProxyList)this).GetProxyObject(item);
    }
    
    /// <summary>
    /// Gets the object that wraps the specified data object.
    /// </summary>
    /// <param name="dataObject">Specifies a data object.</param>
    object IDataObjectProxyList.GetProxyObject(object dataObject)
    {
      return GetDataObject(dataObject);
    }

    private T GetDataObject(object item)
    {
      T dataObject = default(T);

      if (typeof(DataObject).IsAssignableFrom(item.GetType()))
      {
        dataObject = (T)item;
      }
      else
      {
        PropertyInfo info = typeof(T).GetProperty("OriginalObject");

        foreach (T currentItem in this)
        {
          object o = info.GetValue(currentItem, null);
          if (o.Equals(item))
          {
            dataObject = currentItem;
          }
        }
      }

      return dataObject;
    }
    
    /// <summary>
    /// Returns the data objects of a list of proxy objects.
    /// </summary>
    /// <typeparam name="TItemType">Specifies the type of the data objects.</typeparam>
    /// <param name="list">Specifies the list that contains the proxy objects. The list can only contain references to proxy 
    /// objects that are located in this list.</param>
    List<TItemType> IDataObjectProxyList.GetDataObjects<TItemType>(List<object> list)
    {
      List<TItemType> items = new List<TItemType>();

      list.ForEach(item => items.Add(((IDataObjectProxyList)this).GetDataObject<TItemType>(item)));

      return items;
    }

    /// <summary>
    /// Creates an array with all referenced data objects in the list.
    /// </summary>
    /// <typeparam name="TItemType">Specifies the type of the data objects.</typeparam>
    List<TItemType> IDataObjectProxyList.GetDataObjects<TItemType>()
    {
      List<TItemType> items = new List<TItemType>();

      IterateItems(item => items.Add(((IDataObjectProxyList)this).GetDataObject<TItemType>(item)));

      return items;
    }

    /// <summary>
    /// Returns the data object at the specified index.
    /// </summary>
    /// <typeparam name="TItemType">Specifies the type of the data objects.</typeparam>
    /// <param name="index">Specifies the index of the item to return.</param>
    TItemType IDataObjectProxyList.GetDataObject<TItemType>(int index)
    {
      T item = (T)((IDataObjectProxyList)this).GetProxyObject(index);

      return ((IDataObjectProxyList)this).GetDataObject<TItemType>(item);
    } 
    
    /// <summary>
    /// Returns the data object at the specified index.
    /// </summary>
    /// <param name="index">Specifies the index of the item to return.</param>
    object IDataObjectProxyList.GetDataObject(int index)
    {
      T item = (T)((IDataObjectProxyList)this).GetProxyObject(index);

      return ((IDataObjectProxyList)this).GetDataObject(item);
    }
    
    /// <summary>
    /// Gets the data object wrapped by a proxy object that is located in this list.
    /// </summary>
    /// <typeparam name="TItemType">Specifies the type of the data objects.</typeparam>
    /// <param name="proxyObject">Specifies a reference to the proxy object in this list that wraps the data object.</param>
    TItemType IDataObjectProxyList.GetDataObject<TItemType>(object proxyObject)
    {
      if (typeof(T).IsAssignableFrom(proxyObject.GetType()) == false)
      {
        InvalidOperationException ex = new InvalidOperationException("The specified object don't equals the list type.");

        TraceException(TraceId.GetDataObject, ex);

        throw ex;
      }
      if (Contains((T)proxyObject) == false && DeletedItems.Contains((T)proxyObject) == false)
      {
        InvalidOperationException ex = new InvalidOperationException("The specified object is not in the list.");

        TraceException(TraceId.GetDataObject, ex);

        throw ex;
      }

      PropertyInfo info = typeof(T).GetProperty("OriginalObject");

      if (info == null)
      {
        InvalidOperationException ex = new InvalidOperationException("The specified object is not a proxy object.");

        TraceException(TraceId.GetDataObject, ex);

        throw ex;
      }

      T dataObject;
      
      if (DeletedItems.Contains((T)proxyObject) == true)
      {
        dataObject = DeletedItems[DeletedItems.IndexOf((T)proxyObject)];
      }
      else
      {
        dataObject = this[IndexOf((T)proxyObject)];
      }
      
      object oo = info.GetValue(dataObject, null);

      if (typeof(TItemType).IsAssignableFrom(oo.GetType()) == false)
      {
        InvalidOperationException ex = new InvalidOperationException("The specified object is not the type of the data object wrapped by the proxy.");

        TraceException(TraceId.GetDataObject, ex);

        throw ex;
      }

      return (TItemType)oo;
    }
    
    /// <summary>
    /// Gets the data object wrapped by a proxy object that is located in this list.
    /// </summary>
    /// <param name="proxyObject">Specifies a reference to the proxy object in this list that wraps the data object.</param>
	  object IDataObjectProxyList.GetDataObject(object proxyObject)
    {
      if (typeof(T).IsAssignableFrom(proxyObject.GetType()) == false)
      {
        InvalidOperationException ex = new InvalidOperationException("The specified object don't equals the list type.");

        TraceException(TraceId.GetDataObject, ex);

        throw ex;
      }
      if (Contains((T)proxyObject) == false)
      {
        InvalidOperationException ex = new InvalidOperationException("The specified object is not in the list.");

        TraceException(TraceId.GetDataObject, ex);

        throw ex;
      }
      
      PropertyInfo info = typeof(T).GetProperty("OriginalObject");
      
      if (info == null)
      {
        InvalidOperationException ex = new InvalidOperationException("The specified object is not a proxy object.");

        TraceException(TraceId.GetDataObject, ex);

        throw ex;
      }

      T dataObject = this[IndexOf((T)proxyObject)];
      
      object oo = info.GetValue(dataObject, null);

      return oo;
    }

    /// <summary>
    /// Accesses a member of the data object that is wrapped by the proxy object at the specified index. If the object
    /// is a valid data object and is contained in the list, this method changes the member to the specified value.
    /// </summary>
    /// <param name="index">Specifies the index of the object to modify.</param>
    /// <param name="propertyName">Specifies the name of the member (property or field) to modify.</param>
    /// <param name="value">Specifies the new value of the member.</param>
    void IDataObjectProxyList.ChangeItem(int index, string propertyName, object value)
    {
      if (index < 0 || index >= Count)
      {
        IndexOutOfRangeException ex = new IndexOutOfRangeException();

        TraceException(TraceId.ChangeItem, ex);

        throw ex;
      }

      T item = this[index];
      if (typeof(T).IsAssignableFrom(item.GetType()) == false)
      {
        InvalidOperationException ex = new InvalidOperationException("The specified object don't equals the list type.");

        TraceException(TraceId.ChangeItem, ex);

        throw ex;
      }
      if (Contains(item) == false)
      {
        InvalidOperationException ex = new InvalidOperationException("The specified object is not in the list.");

        TraceException(TraceId.ChangeItem, ex);

        throw ex;
      }

      ((IDataObjectProxyList)this).ChangeItem(item, propertyName, value);
    }
    
    /// <summary>
    /// Accesses a member of the specified data object. If the object
    /// is a valid data object and is contained in the list, this method changes the member to the specified value.
    /// </summary>
    /// <remarks>
    /// Since the ChangeItem method change the property/field directly, the setter are not triggered. If you need
    /// to access the setter instead of the direct property/field access, use the RefreshItem method instead.
    /// </remarks>
    /// <param name="item">Specifies the object to modify.</param>
    /// <param name="propertyName">Specifies the name of the member (property or field) to modify.</param>
    /// <param name="value">Specifies the new value of the member.</param>
    void IDataObjectProxyList.ChangeItem(object item, string propertyName, object value)
    {
      T dataObject = GetDataObject(item);

      if (dataObject != null)
      {
        PropertyInfo info = typeof(T).GetProperty(propertyName);

        if (info != null)
        {
          info.SetValue(dataObject, value, null);
        }
        else
        {
          ArgumentException ex = new ArgumentException(String.Format("Property name \"{0}\" not found.", propertyName));

          TraceException(TraceId.ChangeItem, ex);

          throw ex;
        }
      }
      else
      {
        ArgumentException ex = new ArgumentException("Object not found in list.");

        TraceException(TraceId.ChangeItem, ex);

        throw ex;
      }
    }

    /// <summary>
    /// Determines whether an element with the specified value is in the list.
    /// </summary>
    /// <param name="propertyName">Specifies the name of the member (property or field) to use for comparison.</param>
    /// <param name="value">Specifies the value to search for.</param>
    bool IDataObjectProxyList.Contains(string propertyName, object value)
    {
      return ((IDataObjectProxyList)this).FindItem(propertyName, value) != null;
    }

    /// <summary>
    /// Finds the first occurence of a proxy object where the specified member has the specified value. If no item is found,
    /// this method returns null.
    /// </summary>
    /// <typeparam name="TItemType">Specifies the type of the data objects.</typeparam>
    /// <param name="propertyName">Specifies the name of the member (property or field) to use for comparison.</param>
    /// <param name="value">Specifies the value to search for.</param>
    TItemType IDataObjectProxyList.FindItem<TItemType>(string propertyName, object value)
    {
      if (this.Count == 0)
      {
        return default(TItemType);
      }

      PropertyInfo info = typeof(T).GetProperty(propertyName);
      if (info != null)
      {
        foreach (T item in this)
        {
          object o = info.GetValue(item, null);
          if (o.Equals(value))
          {
            PropertyInfo i = typeof(T).GetProperty("OriginalObject");
            return (TItemType)i.GetValue(item, null);
          }
        }
      }

      return default(TItemType);
    }

    /// <summary>
    /// Returns the data object of the proxy object at the specified index.
    /// </summary>
    /// <typeparam name="TItemType">Specifies the type of the data objects.</typeparam>
    /// <param name="index">Specifies the index of the object to return.</param>
    TItemType IDataObjectProxyList.FindItem<TItemType>(int index)
    {
      if (index < 0 || index >= Count)
      {
        IndexOutOfRangeException ex = new IndexOutOfRangeException();

        TraceException(TraceId.FindItem, ex);

        throw ex;
      }

      T item = this[index];

      PropertyInfo info = typeof(T).GetProperty("OriginalObject");
      if (info != null)
      {
        return (TItemType)info.GetValue(item, null);
      }

      return default(TItemType);
    }

    /// <summary>
    /// Finds the first occurence of a proxy object where the specified member has the specified value. If no item is found,
    /// this method returns null.
    /// </summary>
    /// <param name="propertyName">Specifies the name of the member (property or field) to use for comparison.</param>
    /// <param name="value">Specifies the value to search for.</param>
    DataObject IDataObjectProxyList.FindItem(string propertyName, object value)
    {
      if (this.Count == 0)
      {
        return null;
      }

      PropertyInfo info = typeof(T).GetProperty(propertyName);
      if (info != null)
      {
        foreach (T item in this)
        {
          object o = info.GetValue(item, null);
          if (Object.Equals(o, value))
          {
            return item;
          }
        }
      }

      return null;
    }

    /// <summary>
    /// Notifies all connected instances that something in the whole list changed and that all members
    /// were read again and needs to be updated.
    /// </summary>
    void IDataObjectProxyList.Refresh()
    {
      if (Count == 0)
      {
        return;
      }

      PropertyInfo[] infos = typeof(T).GetProperties(BindingFlags.Instance | BindingFlags.Public);

      IterateItems(item =>
      {
        foreach (PropertyInfo info in infos)
        {
          RaisePropertyChanged(item, info.Name);
        }
      });
    }

    /// <summary>
    /// Notifies all connected instances that something in the specified object changed and that all members
    /// were read again and needs to be updated.
    /// </summary>
    /// <param name="item">Specifies the item that must be refreshed. If the object is not a data object or if the object
    /// is not contained in the list, an exception is thrown.</param>
    void IDataObjectProxyList.RefreshItem(object item)
    {
      if (Count == 0)
      {
        return;
      }

      T dataObject = GetDataObject(item);

      if (dataObject != null)
      {
        PropertyInfo[] infos = typeof(T).GetProperties(BindingFlags.Instance | BindingFlags.Public);
        foreach (PropertyInfo info in infos)
        {
          RaisePropertyChanged(dataObject, info.Name);
        }
      }
    }
    
    /// <summary>
    /// Notifies all connected instances that something in the specified object changed and that the specified member
    /// was read again an needs to be updated.
    /// </summary>
    /// <param name="item">Specifies the item that must be refreshed. If the object is not a data object or if the object
    /// is not contained in the list, an exception is thrown.</param>
    /// <param name="propertyName">Specifies the name of the property that must be refreshed</param>
    void IDataObjectProxyList.RefreshItem(object item, string propertyName)
    {
      if (Count == 0)
      {
        return;
      }

      T dataObject = GetDataObject(item);

      if (dataObject != null)
      {
        RaisePropertyChanged(dataObject, propertyName);
      }
    }

    private void RaisePropertyChanged(T dataObject, string propertyName)
    {
      DataObjectEditMode listMode = Mode;
      Mode = DataObjectEditMode.Read;

      DataObjectEditMode itemMode = dataObject.Mode;
      dataObject.Mode = DataObjectEditMode.Read;

      dataObject.OnPropertyChanged(propertyName);

      dataObject.Mode = itemMode;

      Mode = listMode;
    }

    /// <summary>
    /// Gets the non-empty return values of the Error property of all contained items as dictionary.
    /// </summary>
    Dictionary<object, string> IDataObjectProxyList.GetErrors()
    {
      Dictionary<T, string> result = GetErrors();

      Dictionary<object, string> items = new Dictionary<object, string>(result.Count);

      foreach (T item in result.Keys)
      {
        items.Add(item, result[item]);
      }

      return items;
    }

    /// <summary>
    /// Gets a copy of the list with all items that are was added, deleted or updated since the last save/accept operation.
    /// </summary>
    List<object> IDataObjectProxyList.GetChanges()
    {
      List<T> items = new List<T>(GetChanges());

      List<object> result = new List<object>(items.Count);

      items.ForEach(item => result.Add(item));

      return result;
    }

    /// <summary>
    /// Gets a copy of the list with all items that are was added, deleted or updated since the last save/accept operation.
    /// </summary>
    List<object> IDataObjectProxyList.GetChanges(DataObjectStateType state)
    {
      List<T> items = new List<T>(GetChanges(state));

      List<object> result = new List<object>(items.Count);

      items.ForEach(item => result.Add(item));

      return result;
    }

    /// <summary>
    /// Applies the changes that are passed to the method to the data objects. This method is used to update the primary key fields or the timestamps of changed rows 
    /// that are retrieved from a database after changed or inserted rows, or to return a custom exception from a SaveChanges implementation after a concurrency check 
    /// failed.
    /// </summary>
    /// <param name="changedItems">Specifies the changed data.</param>
    void IDataObjectProxyList.MergeItems(List<object> changedItems)
    {
      List<T> list = new List<T>(changedItems.Count);
      
      changedItems.ForEach(item => list.Add((T)item));

      MergeItems(list);
    }

    /// <summary>
    /// Adds the specified proxy or data object to the list and connects it with the data object in the list.
    /// </summary>
    /// <param name="item">Specifies the proxy or data object to add.</param>
    void IDataObjectProxyList.Add(object item)
    {
      if (item.GetType().Equals(typeof(T)))
      {
        Add((T)item);
      }
      else
      {
        ProxyFactory.Add(this, item);
      }
    }

    /// <summary>
    /// Saves all changes that were made since the last save/accept operation to the data store. The specified lambdas are used
    /// to handle the different operations. The return values of the update and insert methods are used to 
    /// get new key or timestamp values from updated/inserted table rows and to update the data objects in the list with the new
    /// values.
    /// </summary>
    /// <typeparam name="TItemType">Specifies the type of the data objects.</typeparam>
    /// <param name="updateMethod">Specifies a Func lambda that is used to update changed rows to the data store.</param>
    /// <param name="insertMethod">Specifies a Func lambda that is used to insert new rows to the data store.</param>
    /// <param name="deleteMethod">Specifies a Action lambda that is used to delete rows in the data store.</param>

    void IDataObjectProxyList.SaveChanges<TItemType>(Func<TItemType, TItemType> updateMethod, Func<TItemType, TItemType> insertMethod, Action<TItemType> deleteMethod)
    {
      IDataObjectProxyList proxyList = this;

      EndEdit();

      List<object> saveList = proxyList.GetChanges();

      List<object> refreshedItems = new List<object>();
      ProxyFactory factory = new ProxyFactory();
      TItemType item = default(TItemType);
      Func<TItemType, TItemType> refreshMethod = null;
      DataObjectStateType state = DataObjectStateType.Unchanged;

      saveList.ForEach(delegate(object o)
                         {
                           switch (((DataObject)o).State)
                           {
                             case DataObjectStateType.Update:
                               refreshMethod = updateMethod;
                               state = DataObjectStateType.Update;
                               break;
                             case DataObjectStateType.Insert:
                               refreshMethod = insertMethod;
                               state = DataObjectStateType.Insert;
                               break;
                             case DataObjectStateType.Delete:
                               item = proxyList.GetDataObject<TItemType>(o);
                               deleteMethod(item);
                               ((DataObject)o).SetState(DataObjectStateType.Delete);
                               refreshedItems.Add(o);
                               refreshMethod = null;
                               break;
                           }

                           if (refreshMethod != null)
                           {
                             item = proxyList.GetDataObject<TItemType>(o);
                             item = refreshMethod(item);

                             DataObject newItem = factory.CreateProxy(o.GetType(), item) as DataObject;

                             newItem.SetState(state);
                             
                             refreshedItems.Add(newItem);
                           }
                         });

      // update object states
      proxyList.MergeItems(refreshedItems);

      proxyList.BeginEdit();
    }

    public void RefreshPermissions()
    {
      ApplyListOperationPermissions();
      ApplyColumnPermissions();
    }

    #endregion

    #region IListSource Members

    bool IListSource.ContainsListCollection
    {
      get { return false; }
    }

    IList IListSource.GetList()
    {
      return DefaultView;
    }

    #endregion
  }
}
