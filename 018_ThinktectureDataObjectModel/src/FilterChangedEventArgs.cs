/*
 * Event data carrying the filter text, fixed at construction by a private setter.
 */
using System;

namespace Thinktecture.DataObjectModel
{
   public class FilterChangedEventArgs : EventArgs
   {
      public FilterChangedEventArgs(string filter)
      {
         Filter = filter;
      }

      public string Filter { get; private set; }
   }
}
