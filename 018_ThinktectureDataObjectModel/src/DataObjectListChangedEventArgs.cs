/*
 * Event data carrying the single list item that changed, in a typed generic form and an untyped
 * object form; each stores the item passed to its constructor and exposes it read-only.
 */
using System;

namespace Thinktecture.DataObjectModel
{
   public class DataObjectListChangedEventArgs<T> : EventArgs
   {
      private T _changedItem;

      public DataObjectListChangedEventArgs(T changedItem)
      {
         _changedItem = changedItem;
      }
      public T ChangedItem
      {
         get { return _changedItem; }
      }


   }
   public class DataObjectListChangedEventArgs : EventArgs
   {
      private object _changedItem;

      public DataObjectListChangedEventArgs(object changedItem)
      {
         _changedItem = changedItem;
      }
      public object ChangedItem
      {
         get { return _changedItem; }
      }
   }
}
