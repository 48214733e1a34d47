/*
 * Event data for a change to an undo list, pairing an operation with a count, in generic and
 * untyped forms. The generic form converts to the untyped one by converting its operation through
 * ToUndoListOperation. Both forms report emptiness by asking the stored operation.
 */
using System;

namespace Thinktecture.DataObjectModel
{
   public class DataObjectListUndoListChangedEventArgs<T> : EventArgs
   {
      private UndoListOperation<T> _operation;
      /// <summary>
      /// Stored exactly as given to the constructor; nothing here checks its range.
      /// </summary>
      private int _count;

      public DataObjectListUndoListChangedEventArgs(UndoListOperation<T> operation, int count)
      {
         _operation = operation;
         _count = count;
      }
      public UndoListOperation<T> Operation
      {
         get { return _operation; }
      }
      public int Count
      {
         get { return _count; }
      }
      /// <summary>
      /// Builds the untyped counterpart from the converted operation, copying the count unchanged.
      /// </summary>
      public DataObjectListUndoListChangedEventArgs ToDataObjectListUndoListChangedEventArgs()
      {
         return new DataObjectListUndoListChangedEventArgs(_operation.ToUndoListOperation(), _count);
      }
      public bool IsEmpty
      {
         get { return _operation.IsEmpty; }
      }
   }
   public class DataObjectListUndoListChangedEventArgs : EventArgs
   {
      private UndoListOperation _operation;
      private int _count;

      public DataObjectListUndoListChangedEventArgs(UndoListOperation operation, int count)
      {
         _operation = operation;
         _count = count;
      }
      public UndoListOperation Operation
      {
         get { return _operation; }
      }
      public int Count
      {
         get { return _count; }
      }
      public bool IsEmpty
      {
         get { return _operation.IsEmpty; }
      }
   }
}
