/*
 * Event data for a find-next request: the search text, the target column name, the whole-word and
 * match-case options, and the search direction. The constructor sets every value once, and the
 * private setters keep them from being changed afterwards.
 */
using System;

namespace Thinktecture.DataObjectModel
{
   public class FindNextEventArgs : EventArgs
   {
      public FindNextEventArgs(string searchString, string columnName, bool matchWholeWord, bool matchCase, SearchDirectionType searchDirection)
      {
         SearchString = searchString;
         ColumnName = columnName;
         MatchWholeWord = matchWholeWord;
         MatchCase = matchCase;
         SearchDirection = searchDirection;
      }
      public string SearchString { get; private set; }
      public string ColumnName { get; private set; }
      public bool MatchWholeWord { get; private set; }
      public bool MatchCase { get; private set; }
      public SearchDirectionType SearchDirection { get; private set; }
   }
}
