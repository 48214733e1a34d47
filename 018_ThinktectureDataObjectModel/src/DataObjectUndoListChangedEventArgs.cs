using System;

namespace Thinktecture.DataObjectModel
{
  /// <summary>
  /// Contains information about changes to the undo list.
  /// </summary>
  public class DataObjectUndoListChangedEventArgs : EventArgs
  {
    private UndoItemOperation _operation;
    private int _count;

    /// <summary>
    /// Initializes a new instance of the <see cref="DataObjectUndoListChangedEventArgs"/> class.
    /// </summary>
    /// <param name="operation">The operation record item describing the change to the undo list.</param>
    /// <param name="count">The amount of undo steps after the change to the undo list.</param>
    public DataObjectUndoListChangedEventArgs(UndoItemOperation operation, int count)
    {
      // Both values are stored as given, without checks, and no member changes them afterwards.
      _operation = operation;
      // Count is the number of undo steps after the change, not before it.
      _count = count;
    }

    /// <summary>
    /// Gets an operation record item describing the change to the undo list.
    /// </summary>
    public UndoItemOperation Operation
    {
      get { return _operation; }
    }

    /// <summary>
    /// Gets the amount of undo steps after the change to the undo list.
    /// </summary>
    public int Count
    {
      get { return _count; }
    }

    /// <summary>
    /// Gets a flag which indicates if the event describes an empty state.
    /// </summary>
    public bool IsEmpty
    {
      // Emptiness comes only from the operation's property name, null or empty, and never from
      // Count, so a Count of 0 with a named property still reports false.
      get { return string.IsNullOrEmpty(_operation.PropertyName); }
    }
  }
}
