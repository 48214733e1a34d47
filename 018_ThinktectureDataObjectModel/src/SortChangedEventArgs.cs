/*
 * Event data carrying the new sorting expression text, fixed at construction by a private setter.
 */
using System;

namespace Thinktecture.DataObjectModel
{
   public class SortChangedEventArgs : EventArgs
   {
      public SortChangedEventArgs(string sortingExpression)
      {
         SortingExpression = sortingExpression;
      }

      public string SortingExpression { get; private set; }
   }
}
