/*
 * Presents a filtered, sorted and searchable window over a DataObjectList<T> for data binding,
 * keeping its own BindingList copy of the list's items. The list-taking constructor subscribes to
 * the list's ListChanged event, registers the view with the list and copies every list item in.
 * After that, list additions and item edits flow in through the private handler, and removals made
 * in the view are pushed back to the list by RemoveItem. The ListAction flags on the view and on
 * the list are raised around each cross-update so a change made by one side is not echoed back by
 * the other, and bulk rebuilds turn RaiseListChangedEvents off and end with one Reset. Filter text
 * is compiled by FilterCodeGenerator, sort text is parsed into SortDefinition keys applied by the
 * nested comparers, and Find leaves its match options in fields that FindCore and its helpers
 * read.
 */
namespace Thinktecture.DataObjectModel
{
    #region Using-Directives
    using System;
    using System.Collections.Generic;
    using System.ComponentModel;
    using System.ComponentModel.DataAnnotations;
    using System.Diagnostics;
    using System.Linq;
    using System.Reflection;
    using System.Text;
    using System.Text.RegularExpressions;
    #endregion

    /// <summary>
    /// Represents the view of a generic data object list.
    /// </summary>
    /// <typeparam name="T">Type of views.</typeparam>
    /// <remarks>
    /// 	<para>ADO.NET-like DataView which offers custom data shaping.</para>
    /// </remarks>
    [DefaultProperty("ListName")]
    public class DataObjectView<T> : BindingList<T>, IDataObjectView, IBindingListView, ITypedList where T : DataObject
    {
        #region Fields

        /// <summary>
        /// Static, so there is one source per closed generic type; it is replaced each time the
        /// list-taking constructor runs, and the Trace helpers need it to be set before they are
        /// called.
        /// </summary>
        private static TraceSource _traceSource;

        /// <summary>
        /// Set while this view is pushing a change to List or receiving one from it; the
        /// OnListChanged override holds events back while it is true, and the list handler skips
        /// ItemChanged work. The list has a matching flag, and cross-updates raise both together.
        /// </summary>
        internal bool ListAction;

        /// <summary>
        /// Search options stored by the six-argument Find and read by FindCore, CompareValues and
        /// FindCodeAdvanced, so they hold whatever the last Find call set.
        /// </summary>
        private bool _findMatchWholeWord;

        private bool _findMatchCase;

        /// <summary>
        /// Down scans from the start index to the end; any other value scans backwards to index 0.
        /// </summary>
        private SearchDirectionType _searchDirection;

        /// <summary>
        /// Created in the list-taking constructor with this view as owner; enumerated when
        /// refreshing edited items, validating sort columns and building item properties.
        /// </summary>
        private ComputedColumnCollection _computedColumns;
        #endregion

        #region Constructors + Destructor

        /// <summary>
        /// Initializes a new instance of the <see cref="DataObjectView&lt;T&gt;"/> class.
        /// </summary>
        public DataObjectView()
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="DataObjectView&lt;T&gt;"/> class.
        /// </summary>
        /// <param name="list">list</param>
        public DataObjectView(DataObjectList<T> list)
        {
            // Created first because RemoveFilter below traces through it.
            _traceSource = new TraceSource("DataObjectView");

            // Must be non-null before RemoveFilter and the Filter comparisons; the empty string
            // means no filter.
            _filter = string.Empty;
            // Column metadata is built from T before any binding can ask for item properties.
            this.InitializeColumnAttributes();
            this.List = list;
            // Subscribing after List is assigned lets the private handler mirror list additions
            // and item edits into this view.
            this.List.ListChanged += new ListChangedEventHandler(this.OnListChanged);
            this.List.RegisterView(this);
            // Used here to copy every list item into the view and raise one Reset; no filter is
            // active yet.
            this.RemoveFilter();
            // Created after RemoveFilter, which does not read it, but FilterItems, the Sort getter
            // and the sort-core overrides all do.
            _sortDefinitions = new SortDefinitionList(string.Empty);
            _computedColumns = new ComputedColumnCollection(this);
        }
        #endregion

        #region Properties
        #region List

        /// <summary>
        /// Data object list 
        /// </summary>
        public DataObjectList<T> List { get; private set; }
        #endregion
        #region ColumnAttributes

        /// <summary>
        /// Column attributes information.
        /// </summary>
        public DisplayAttributeInfoCollection ColumnAttributes { get; private set; }
        #endregion
        #region AllowEdit

        /// <summary>
        /// Gets or sets a value indicating whether the item at the specified index can be edited.
        /// </summary>
        /// <value></value>
        /// <returns>true if editing is allowed; otherwise, false.</returns>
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
                // Only a real change is written, and it is forwarded so the view and List keep the
                // same edit permission.
                if (value != base.AllowEdit)
                {
                    base.AllowEdit = value;
                    this.List.AllowEdit = value;
                }
            }
        }
        #endregion
        #region AllowNew
        /// <summary>
        /// Gets or sets a value indicating whether new items can be added to the list using the <see cref="M:System.ComponentModel.IBindingList.AddNew"/> method.
        /// </summary>
        /// <value></value>
        /// <returns>true if the <see cref="M:System.ComponentModel.IBindingList.AddNew"/> method can be used to add items to the list; otherwise, false.</returns>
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
                // As with AllowEdit, a real change is forwarded so the view and List agree on
                // adding items.
                if (value != base.AllowNew)
                {
                    base.AllowNew = value;
                    this.List.AllowNew = value;
                }
            }
        }
        #endregion
        #region AllowRemove

        /// <summary>
        /// Gets or sets a value indicating whether items can be removed from the list, using the <see cref="M:System.Collections.IList.Remove(System.Object)"/> or <see cref="M:System.Collections.IList.RemoveAt(System.Int32)"/> methods.
        /// </summary>
        /// <value></value>
        /// <returns>true if the <see cref="M:System.Collections.IList.Remove(System.Object)"/> and <see cref="M:System.Collections.IList.RemoveAt(System.Int32)"/> methods can be used on the list; otherwise, false.</returns>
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
                // As with AllowEdit, a real change is forwarded so the view and List agree on
                // removing items.
                if (value != base.AllowRemove)
                {
                    base.AllowRemove = value;
                    this.List.AllowRemove = value;
                }
            }
        }
        #endregion
        #region ListName

        /// <summary>
        /// List name.
        /// </summary>
        public string ListName
        {
            get
            {
                // The view keeps no name of its own; reads and writes go straight to List, so
                // every view registered on one list shows the same name.
                return this.List.ListName;
            }
            set
            {
                this.List.ListName = value;
            }
        }
        #endregion
        #region ComputedColumns

        /// <summary>
        /// Collection of computed columns (queries).
        /// </summary>
        public ComputedColumnCollection ComputedColumns
        {
            get
            {
                return _computedColumns;
            }
        }
        #endregion
        #endregion

        #region Methods
        #region RaiseColumnAttributesChanged

        /// <summary>
        /// Raises the column attribute changed event.
        /// </summary>
        /// <param name="changeType">Change type.</param>
        /// <param name="desc">Property descriptor to raise event for.</param>
        public void RaiseColumnAttributesChanged(ListChangedType changeType, PropertyDescriptor desc)
        {
            // Calls the base raise directly, bypassing the ListAction check in the override, so
            // the column change is announced even during a cross-update; ResetBindings then asks
            // bound controls to reload.
            base.OnListChanged(new ListChangedEventArgs(changeType, desc));
            this.ResetBindings();
        }
        #endregion
        #region RemoveItem

        /// <summary>
        /// Removes the element at the specified index of the <see cref="T:System.Collections.ObjectModel.Collection`1"/>.
        /// </summary>
        /// <param name="index"><see cref="T:System.Int32"/>The zero-based index of the element to remove.</param>
        /// <exception cref="T:System.ArgumentOutOfRangeException"><paramref name="index"/> is less than zero.-or-<paramref name="index"/> is equal to or greater than <see cref="P:System.Collections.ObjectModel.Collection`1.Count"/>.</exception>
        protected override void RemoveItem(int index)
        {
            // An index of 3 is traced as the text "RemoveItem: Index=3".
            TraceInformation(TraceId.RemoveItem, string.Format("Index={0}", index));
            // When List is not already in the middle of its own change, the removal started in
            // this view and must be carried to the list first.
            if (!this.List.ListAction)
            {
                // A denied delete returns early and leaves both the view and the list untouched.
                if (!this.List.CheckDeletePermission(this[index]))
                {
                    return;
                }

                // Both flags are raised so the list's own removal is not echoed back into this
                // view through the list handler or the other branch of this method.
                this.ListAction = true;
                this.List.ListAction = true;
                // The view may be filtered or sorted, so the view index is mapped to a list index
                // by an equality search over the list.
                int idx = this.FindListItem(this.List, index);
                this.List.RemoveAt(idx);
                this.List.ListAction = false;
                this.ListAction = false;
                base.RemoveItem(index);
            }
            else
            {
                // The list is already removing the item and drives this call, so only the view's
                // copy is dropped.
                base.RemoveItem(index);
            }
        }
        #endregion
        #region OnListChanged

        /// <summary>
        /// Raises the <see cref="E:System.ComponentModel.BindingList`1.ListChanged"/> event.
        /// </summary>
        /// <param name="e">The <see cref="T:System.ComponentModel.ListChangedEventArgs"/> instance containing the event data.</param>
        protected override void OnListChanged(ListChangedEventArgs e)
        {
            // Events raised while the view is syncing with List or rebuilding are held back; bulk
            // operations raise one Reset after clearing the flag.
            if (!this.ListAction)
            {
                TraceInformation(TraceId.OnListChanged, string.Format("Type= {0}, Index={1}", e.ListChangedType, e.NewIndex));

                base.OnListChanged(e);
            }
        }
        #endregion

        /// <summary>
        /// Gives internal callers access to BindingList's protected SetItem, which replaces the
        /// item at a view index.
        /// </summary>
        internal void SetItemCore(int index, T item)
        {
            this.SetItem(index, item);
        }
        #endregion

        /// <summary>
        /// Traces an id with an empty message, giving text such as "Sort: ".
        /// </summary>
        private static void TraceInformation(TraceId id)
        {
            TraceInformation(id, string.Empty);
        }

        /// <summary>
        /// The event id is the enum's numeric value; the text is the id name, a colon and the
        /// message.
        /// </summary>
        private static void TraceInformation(TraceId id, string message)
        {
            _traceSource.TraceEvent(TraceEventType.Information, (int)id, new StringBuilder(id.ToString()).Append(": ").Append(message).ToString());
        }

        private static void TraceWarning(TraceId id, string warning)
        {
            _traceSource.TraceEvent(TraceEventType.Warning, (int)id, new StringBuilder(id.ToString()).Append(": ").Append(warning).ToString());
        }

        /// <summary>
        /// Logged at Warning level with the exception's full ToString text.
        /// </summary>
        private static void TraceException(TraceId id, Exception ex)
        {
            _traceSource.TraceEvent(TraceEventType.Warning, (int)id, new StringBuilder(id.ToString()).Append(": ").Append(ex.ToString()).ToString());
        }

        /// <summary>
        /// Rebuilds the view from every list item that passes _filter, in list order, then
        /// reapplies the current sort. The finally block restores the event flags and ListAction
        /// before raising one Reset, so a failing filter still leaves events enabled.
        /// </summary>
        private void FilterItems()
        {
            try
            {
                TraceInformation(TraceId.FilterItems, _filter);
                this.ListAction = true;
                this.RaiseListChangedEvents = false;
                this.List.RaiseListChangedEvents = false;

                Type filterType = typeof(T);

                // For proxy types the filter is compiled against the runtime type of the data
                // object wrapped by list position 0, checked while the view still has items; with
                // an empty view the compile uses T itself.
                if (filterType.Name.EndsWith("_Proxy") && this.Count > 0)
                {
                    filterType = ((IDataObjectProxyList)this.List).GetDataObject(0).GetType();
                }

                // Inserts the missing space after like, so Name like'A%' becomes Name like 'A%';
                // only the all-lower and all-upper spellings are rewritten.
                _filter = _filter
                    .Replace(" like'", " like '")
                    .Replace(" like\"", " like \"")
                    .Replace(" LIKE'", " LIKE '")
                    .Replace(" LIKE\"", " LIKE \"");

                // Compiled once and reused for every item below.
                object filterCode = FilterCodeGenerator.CreateCode(filterType, _filter);

                this.Clear();
                object o;

                foreach (T t in this.List)
                {
                    o = t;

                    // Proxy items are tested through their wrapped data object, but the proxy
                    // itself is what enters the view.
                    if (t.GetType().Name.EndsWith("_Proxy"))
                    {
                        o = ((IDataObjectProxyList)this.List).GetDataObject(t);
                    }

                    if (FilterCodeGenerator.FilterObject(filterCode, o))
                    {
                        this.Add(t);
                    }
                }

                // Filtering keeps list order, so an active sort has to be applied again to the
                // kept items; they are re-added in sorted order.
                if (_sortDefinitions.IsSortSpecified)
                {
                    List<T> sortItems = this.ToList();
                    this.Clear();

                    sortItems.Sort(new DataObjectsComparer<T>(_sortDefinitions));
                    sortItems.ForEach(delegate(T item) { base.Add(item); });
                }
            }
            finally
            {
                this.RaiseListChangedEvents = true;
                this.List.RaiseListChangedEvents = true;
                this.ListAction = false;
                // Raised after ListAction is cleared so the override lets it through.
                this.OnListChanged(new ListChangedEventArgs(ListChangedType.Reset, null));
            }
        }

        /// <summary>
        /// Appends a list item to the view with both flags raised, then announces it with its view
        /// index as found by IndexOf. The item is not tested against Filter or placed by Sort.
        /// </summary>
        internal void OnListItemAdded(T item)
        {
            try
            {
                this.List.ListAction = true;
                this.ListAction = true;
                base.Add(item);
                int index = this.IndexOf(item);
                // Raised through the base method because the override would drop it while
                // ListAction is set.
                base.OnListChanged(new ListChangedEventArgs(ListChangedType.ItemAdded, index, index));
            }
            finally
            {
                this.ListAction = false;
                this.List.ListAction = false;
            }
        }

        /// <summary>
        /// Handler for List.ListChanged. Two kinds are mirrored: additions the list did not make
        /// during a cross-update, and item edits when neither side is syncing; other change types
        /// pass without effect here.
        /// </summary>
        private void OnListChanged(object sender, ListChangedEventArgs e)
        {
            if (!this.List.ListAction && e.ListChangedType == ListChangedType.ItemAdded)
            {
                try
                {
                    this.List.ListAction = true;
                    this.ListAction = true;
                    TraceInformation(TraceId.OnListChanged, string.Format("Add, Index={0}", e.NewIndex));
                    // New list items are appended without testing Filter or placing them by Sort.
                    this.Add(this.List[e.NewIndex]);

                    // An item added at list index 7 into a view of 3 items is appended at view
                    // index 3, which this equality scan then finds.
                    int viewIndex = this.FindViewItem(e.NewIndex);
                    base.OnListChanged(new ListChangedEventArgs(ListChangedType.ItemAdded, viewIndex, e.PropertyDescriptor));
                }
                finally
                {
                    this.ListAction = false;
                    this.List.ListAction = false;
                }
            }
            else if (!this.List.ListAction && !this.ListAction && e.ListChangedType == ListChangedType.ItemChanged)
            {
                // Only the view flag is raised here, so the refresh below cannot re-enter this
                // branch through the override.
                try
                {
                    this.ListAction = true;
                    TraceInformation(TraceId.OnListChanged, string.Format("ItemChanged [refresh computed columns], Index={0}", e.NewIndex));

                    // The edited item may be filtered out of this view, in which case -1 is
                    // returned and nothing is raised.
                    int itemIndex = this.FindViewItem(e.NewIndex);
                    if (itemIndex > -1)
                    {
                        // Each computed column gets its own property-changed notification on the
                        // item so bound cells recompute.
                        foreach (var column in this.ComputedColumns)
                        {
                            T item = this[itemIndex];
                            item.OnComputedPropertyChanged(column.ColumnName);
                        }

                        // Reported as ItemChanged at the item's view position, with the same index
                        // given as new and old index.
                        base.OnListChanged(new ListChangedEventArgs(ListChangedType.ItemChanged, itemIndex, itemIndex));
                    }
                }
                finally
                {
                    this.ListAction = false;
                }
            }
        }

        /// <summary>
        /// Linear scan by Equals for the view position holding List[listIndex]; returns the first
        /// hit or -1, and cost grows with the size of the view.
        /// </summary>
        private int FindViewItem(int listIndex)
        {
            int retVal = -1;

            for (int i = 0; i < this.Count; i++)
            {
                T item = this[i];
                if (item.Equals(this.List[listIndex]))
                {
                    retVal = i;
                    break;
                }
            }

            return retVal;
        }

        /// <summary>
        /// Reverse mapping: returns the first position in list whose item Equals the view item at
        /// viewIndex, or -1.
        /// </summary>
        private int FindListItem(DataObjectList<T> list, int viewIndex)
        {
            int retVal = -1;

            for (int i = 0; i < list.Count; i++)
            {
                T item = list[i];
                if (item.Equals(this[viewIndex]))
                {
                    retVal = i;
                    break;
                }
            }

            return retVal;
        }

        #region IDataObjectView Members

        #region DynamicFilter

        /// <summary>
        /// Dynamically filters the view by a predicate method.
        /// </summary>
        /// <param name="predicate">Filter predicate.</param>
        public void DynamicFilter(Predicate<T> predicate)
        {
            // Rebuilds the view from the list items for which predicate returns true, in list
            // order. Neither _filter nor the sort definitions change, so Filter and Sort still
            // report their earlier values and no sort is reapplied; ListAction stays clear, but
            // with RaiseListChangedEvents off the additions raise nothing before the closing
            // Reset.
            try
            {
                TraceInformation(TraceId.DynamicFilter);
                this.RaiseListChangedEvents = false;
                this.List.RaiseListChangedEvents = false;

                this.Clear();

                foreach (T t in this.List)
                {
                    if (predicate.Invoke(t))
                    {
                        this.Add(t);
                    }
                }
            }
            finally
            {
                this.RaiseListChangedEvents = true;
                this.List.RaiseListChangedEvents = true;
                this.OnListChanged(new ListChangedEventArgs(ListChangedType.Reset, null));
            }
        }
        #endregion

        /// <summary>
        /// Sets the default order of columns in a collection.
        /// </summary>
        /// <param name="columns">Columns to be ordered.</param>
        public void SetOrdinal(params string[] columns)
        {
            // Ordinals follow argument order, so SetOrdinal("Name", "Age") gives Name 0 and Age 1;
            // columns not named keep their ordinal and may tie with these. GetItemProperties
            // orders columns by these values.
            int ordinal = 0;

            foreach (string columnName in columns)
            {
                this.ColumnAttributes[columnName].Ordinal = ordinal;

                ordinal += 1;
            }
        }
        #endregion

        #region IBindingListView Members

        #region SupportsFiltering

        /// <summary>
        /// Returns true if this list supports applying a filter to the source collection
        /// </summary>
        public bool SupportsFiltering
        {
            get
            {
                return true;
            }
        }
        #endregion
        #region Filter

        /// <summary>
        /// Non-null once the list-taking constructor has run; the empty string means unfiltered.
        /// </summary>
        private string _filter;

        /// <summary>
        /// Uses the specified string to filter out list items.
        /// </summary>
        /// <exception cref="T:System.NotSupportedException">This list does not support filtering.</exception>
        public string Filter
        {
            get
            {
                return _filter;
            }
            set
            {
                // Assigning the current value does nothing, so the view is not rebuilt.
                if (value != _filter)
                {
                    // Clearing the old filter restores every list item; when the new value is
                    // empty, this is the only rebuild, and no sort is reapplied.
                    if (!string.IsNullOrEmpty(_filter))
                    {
                        this.RemoveFilter();
                    }

                    _filter = value;

                    if (!string.IsNullOrEmpty(value))
                    {
                        // FilterItems reads _filter, so the field has to be assigned first.
                        this.FilterItems();
                    }
                }
            }
        }
        #endregion
        #region RemoveFilter

        /// <summary>
        /// Removes whatever filter is currently applied to the list.
        /// </summary>
        /// <exception cref="T:System.NotSupportedException">This list does not support filtering.</exception>
        public void RemoveFilter()
        {
            // Copies every list item back into the view in list order without reapplying Sort,
            // then raises one Reset after ListAction is cleared. _filter is left untouched; the
            // Filter setter updates it.
            try
            {
                TraceInformation(TraceId.RemoveFilter);
                this.ListAction = true;
                this.RaiseListChangedEvents = false;
                this.List.RaiseListChangedEvents = false;

                this.Clear();
                foreach (T t in this.List)
                {
                    base.Add(t);
                }
            }
            finally
            {
                this.RaiseListChangedEvents = true;
                this.List.RaiseListChangedEvents = true;
                this.ListAction = false;
                this.OnListChanged(new ListChangedEventArgs(ListChangedType.Reset, null));
            }
        }
        #endregion
        #region SortDescriptions

        /// <summary>
        /// Gets the collection of sort descriptions currently applied to this list.
        /// </summary>
        public ListSortDescriptionCollection SortDescriptions { get; private set; }
        #endregion
        #region SupportsAdvancedSorting

        /// <summary>
        /// Returns true if this list supports more complicated sorting.
        /// </summary>
        public bool SupportsAdvancedSorting
        {
            get
            {
                return true;
            }
        }
        #endregion
        #region ApplySort

        /// <summary>
        /// Sets the description of the sorts that are applied to the list.
        /// </summary>
        /// <param name="sorts">New description of sorts.</param>
        public void ApplySort(ListSortDescriptionCollection sorts)
        {
            // Stored as given, then turned into sort text for the Sort setter: Name ascending and
            // Age descending give "Name ASC, Age DESC".
            this.SortDescriptions = sorts;

            StringBuilder sortBuilder = new StringBuilder(string.Empty);

            foreach (ListSortDescription item in sorts)
            {
                if (sortBuilder.Length > 0)
                {
                    sortBuilder.Append(", ");
                }

                // Only Descending maps to DESC; every other direction is written as ASC.
                sortBuilder.Append(item.PropertyDescriptor.Name).Append(item.SortDirection == ListSortDirection.Descending ? " DESC" : " ASC");
            }

            // The Sort setter parses, validates and applies the text.
            this.Sort = sortBuilder.ToString();
        }
        #endregion

        #region Sort helper classes

        /// <summary>
        /// One sort key: a column name and a direction.
        /// </summary>
        private class SortDefinition
        {
            public string SortingExpression { get; set; }

            public ListSortDirection Direction { get; set; }

            public SortDefinition(string sortExpression)
            {
                // The piece must hold exactly one word, optionally followed by ASC or DESC in any
                // case: "Name desc" passes, "Name Age" gives two matches, and an empty piece such
                // as the one after a trailing comma gives none; both throw FormatException.
                MatchCollection matchCollection = Regex.Matches(sortExpression, @"(?i)[\w]+(((\s*DESC)+)|((\s*ASC)+))?");
                if (matchCollection.Count != 1)
                {
                    throw new FormatException(string.Format("The sort expression '{0}' is invalid!", sortExpression));
                }

                // Split on single spaces after trimming, so " Age DESC" from a comma list gives
                // Age and DESC; a name alone, or a split into more than two parts, sorts
                // ascending.
                string[] sortDefinition = sortExpression.Trim().Split(' ');
                this.SortingExpression = sortDefinition[0];

                if (sortDefinition.Length == 2)
                {
                    // Anything in second position other than DESC, compared case-insensitively,
                    // means ascending.
                    this.Direction = (sortDefinition[1].ToUpper() == "DESC" ? ListSortDirection.Descending : ListSortDirection.Ascending);
                }
                else
                {
                    this.Direction = ListSortDirection.Ascending;
                }
            }

            /// <summary>
            /// Used by ApplySortCore; no validation is done here.
            /// </summary>
            public SortDefinition(string sortingExpression, ListSortDirection direction)
            {
                this.SortingExpression = sortingExpression;
                this.Direction = direction;
            }

            public override string ToString()
            {
                // Produces "Name ASC" or "Name DESC", text the parsing constructor accepts.
                return new StringBuilder(this.SortingExpression).AppendFormat(" {0}", this.Direction == ListSortDirection.Ascending ? "ASC" : "DESC").ToString();
            }
        }

        /// <summary>
        /// Parses comma-separated sort text into keys in priority order; the raw text is kept and
        /// returned by ToString, so Sort reads back exactly what was assigned.
        /// </summary>
        private class SortDefinitionList : List<SortDefinition>
        {
            private string _sortExpression;

            public SortDefinitionList(string sortExpression)
            {
                _sortExpression = sortExpression;
                this.Clear();

                // Null or empty text leaves the list without keys.
                if (!string.IsNullOrEmpty(sortExpression))
                {
                    string[] sortDefinitions = sortExpression.Split(',');
                    foreach (string sortDefinition in sortDefinitions)
                    {
                        this.Add(new SortDefinition(sortDefinition));
                    }
                }
            }

            /// <summary>
            /// Based on the raw text rather than on Count; non-empty text always yields at least
            /// one key or a FormatException from parsing.
            /// </summary>
            public bool IsSortSpecified
            {
                get
                {
                    return !string.IsNullOrEmpty(_sortExpression);
                }
            }

            public override string ToString()
            {
                return _sortExpression;
            }
        }

        /// <summary>
        /// Compares two items on a single sort key by reflection; the key's property type is read
        /// from y.
        /// </summary>
        private class DataObjectComparer : System.Collections.IComparer
        {
            private SortDefinition _sortDefinition;

            public DataObjectComparer(SortDefinition sortDefinition)
            {
                _sortDefinition = sortDefinition;
            }

            public int Compare(object x, object y)
            {
                // Multiplier that flips every result for descending order.
                int direction = _sortDefinition.Direction == ListSortDirection.Ascending ? 1 : -1;
                Type propertyType = ReflectionHelper.GetPropertyType(y, _sortDefinition.SortingExpression);

                if (propertyType != null)
                {
                    // Nullable wrappers are unwrapped, so an int? column compares through int.
                    if (propertyType.IsGenericType && propertyType.GetGenericTypeDefinition() == typeof(Nullable<>))
                    {
                        propertyType = propertyType.GetGenericArguments()[0];
                    }

                    // Only IConvertible property types are compared; anything else, or a property
                    // with no resolved type, counts as equal and returns 0.
                    if (typeof(IConvertible).IsAssignableFrom(propertyType))
                    {
                        object xValue = ReflectionHelper.GetPropertyValue(x, _sortDefinition.SortingExpression);
                        object yValue = ReflectionHelper.GetPropertyValue(y, _sortDefinition.SortingExpression);

                        if (xValue == null || yValue == null)
                        {
                            // Nulls sort first when ascending and last when descending: x null and
                            // y 5 gives -1 * 1 = -1 ascending and -1 * -1 = 1 descending; two
                            // nulls are equal.
                            return (xValue == null ? (yValue == null ? 0 : -1) : 1) * direction;
                        }

                        if (xValue != null)
                        {
                            // CompareTo is called by reflection on the property type with yValue
                            // as argument, and its result is parsed back to an int before the
                            // direction is applied.
                            object ret = propertyType.InvokeMember("CompareTo", BindingFlags.Instance | BindingFlags.Public | BindingFlags.InvokeMethod, null, xValue, new object[] { yValue }, null, null, null);
                            return int.Parse(ret.ToString()) * direction;
                        }
                    }
                }

                return 0;
            }
        }

        /// <summary>
        /// Multi-key comparer: keys are tried in order and the first non-zero result wins, so "Name
        /// ASC, Age DESC" orders by Age only among items with equal names.
        /// </summary>
        private class DataObjectsComparer<TItem> : IComparer<TItem>
        {
            private SortDefinitionList _sortDefinitions;

            public DataObjectsComparer(SortDefinitionList sortDefinitions)
            {
                _sortDefinitions = sortDefinitions;
            }

            public int Compare(TItem x, TItem y)
            {
                foreach (SortDefinition sortDefinition in _sortDefinitions)
                {
                    // A single-key comparer is built for each key on every comparison.
                    DataObjectComparer comparer = new DataObjectComparer(sortDefinition);
                    int compareResult = comparer.Compare(x, y);

                    if (compareResult != 0)
                    {
                        return compareResult;
                    }
                }

                return 0;
            }
        }
        #endregion

        #region Sort
        /// <summary>
        /// The current parsed sort; assigned in the constructor and by the Sort setter, and emptied
        /// by RemoveSortCore.
        /// </summary>
        private SortDefinitionList _sortDefinitions;


        /// <summary>
        /// Gets or sets the current sort expression
        /// </summary>
        /// <value></value>
        /// <returns>true if the collection is currently sorted; otherwise, false.</returns>
        public string Sort
        {
            get
            {
                // Returns the raw text last assigned, not a normalized form.
                return _sortDefinitions.ToString();
            }
            set
            {
                // Malformed text throws FormatException here, before any column check or
                // reordering.
                _sortDefinitions = new SortDefinitionList(value);

                if (_sortDefinitions.IsSortSpecified)
                {
                    TraceInformation(TraceId.Sort, value);
                    foreach (SortDefinition sortDefinition in _sortDefinitions)
                    {
                        // Columns are checked against the runtime type of the first view item,
                        // which may be a subclass or proxy, or against T when the view is empty.
                        Type dataObjectType = this.Count > 0 ? this[0].GetType() : typeof(T);

                        bool propertyExists = ReflectionHelper.PropertyExists(dataObjectType, sortDefinition.SortingExpression);
                        if (!propertyExists)
                        {
                            // A name that is not a property may still name a computed column; that
                            // comparison ignores case.
                            foreach (ComputedColumn computedColumn in this.ComputedColumns)
                            {
                                if (computedColumn.ColumnName.Equals(sortDefinition.SortingExpression, StringComparison.InvariantCultureIgnoreCase))
                                {
                                    propertyExists = true;
                                }
                            }
                        }

                        if (!propertyExists)
                        {
                            // Thrown as a plain Exception before any reordering, so the items keep
                            // their order.
                            throw new Exception(string.Format("The column '{0}' does not exist!", sortDefinition.SortingExpression));
                        }
                    }

                    try
                    {
                        this.RaiseListChangedEvents = false;
                        this.List.RaiseListChangedEvents = false;

                        // Sorts a copy and re-adds it with change events off; List.Sort is not
                        // stable, so items equal on every key may change their relative order.
                        List<T> sortItems = this.ToList();
                        this.Clear();

                        sortItems.Sort(new DataObjectsComparer<T>(_sortDefinitions));
                        sortItems.ForEach(delegate(T item) { base.Add(item); });
                    }
                    finally
                    {
                        this.RaiseListChangedEvents = true;
                        this.List.RaiseListChangedEvents = true;
                    }
                }
                else
                {
                    // By this point _sortDefinitions is already empty, so IsSortedCore is false
                    // inside RemoveSortCore and the items keep their current order.
                    this.RemoveSortCore();
                }

                // One Reset covers both branches; it passes the override only while ListAction is
                // clear.
                this.OnListChanged(new ListChangedEventArgs(ListChangedType.Reset, null));
            }
        }
        #endregion
        #endregion

        #region BindingList<T> Members
        #region SupportsSortingCore

        /// <summary>
        /// Gets a value indicating whether the list supports sorting.
        /// </summary>
        /// <value></value>
        /// <returns>true if the list supports sorting; otherwise, false.</returns>
        protected override bool SupportsSortingCore
        {
            get
            {
                return true;
            }
        }
        #endregion
        #region IsSortedCore

        /// <summary>
        /// Gets a value indicating whether the list is sorted.
        /// </summary>
        /// <value></value>
        /// <returns>true if the list is sorted; otherwise, false.</returns>
        protected override bool IsSortedCore
        {
            get
            {
                // Sort text on an empty view still reports unsorted.
                return _sortDefinitions.IsSortSpecified && (this.Count != 0);
            }
        }
        #endregion
        #region SortPropertyCore

        /// <summary>
        /// Gets the <see cref="T:System.ComponentModel.PropertyDescriptor"/> that is being used for sorting.
        /// </summary>
        /// <value></value>
        /// <returns>The <see cref="T:System.ComponentModel.PropertyDescriptor"/> that is being used for sorting.</returns>
        protected override PropertyDescriptor SortPropertyCore
        {
            get
            {
                // An item is needed to resolve the descriptor, so an empty view returns null even
                // with a sort set; only the first key is reported.
                if (_sortDefinitions.IsSortSpecified && (this.Count > 0))
                {
                    return ReflectionHelper.GetPropertyDescriptor(this[0], _sortDefinitions[0].SortingExpression);
                }
                else
                {
                    return null;
                }
            }
        }
        #endregion
        #region SortDirectionCore

        /// <summary>
        /// Gets the direction of the sort.
        /// </summary>
        /// <value></value>
        /// <returns>One of the <see cref="T:System.ComponentModel.ListSortDirection"></see> values.</returns>
        protected override ListSortDirection SortDirectionCore
        {
            get
            {
                if (_sortDefinitions.IsSortSpecified)
                {
                    // For multi-key sorts only the first key's direction is reported.
                    return _sortDefinitions[0].Direction;
                }
                else
                {
                    return ListSortDirection.Ascending;
                }
            }
        }
        #endregion
        #region ApplySortCore

        /// <summary>
        /// Sorts the items if overridden in a derived class; otherwise, throws <see cref="T:System.NotSupportedException"/>.
        /// </summary>
        /// <param name="prop">The <see cref="T:System.ComponentModel.PropertyDescriptor"/> to sort by.</param>
        /// <param name="direction">One of the <see cref="T:System.ComponentModel.ListSortDirection"></see> values.</param>
        /// <exception cref="T:System.NotSupportedException">This list does not support sorting.</exception>
        protected override void ApplySortCore(PropertyDescriptor prop, ListSortDirection direction)
        {
            // Single-column requests from binding become "Name ASC" or "Name DESC" and go through
            // the Sort setter's validation and Reset.
            SortDefinition sortDefinition = new SortDefinition(prop.Name, direction);
            this.Sort = sortDefinition.ToString();
        }
        #endregion
        #region RemoveSortCore

        /// <summary>
        /// Removes any sort applied using <see cref="M:System.ComponentModel.BindingList`1.ApplySortCore(System.ComponentModel.PropertyDescriptor,System.ComponentModel.ListSortDirection)"/> if sorting is implemented in a derived class; otherwise, raises <see cref="T:System.NotSupportedException"/>.
        /// </summary>
        /// <exception cref="T:System.NotSupportedException">This list does not support sorting.</exception>
        protected override void RemoveSortCore()
        {
            // Restores list order when a sort is active and the view has items: through
            // FilterItems when a filter is set, otherwise by copying every list item back. The
            // finally block empties the definitions again, so no sort remains even when nothing
            // was rebuilt.
            try
            {
                TraceInformation(TraceId.RemoveSortCore);
                this.RaiseListChangedEvents = false;
                this.List.RaiseListChangedEvents = false;

                if (this.IsSortedCore)
                {
                    // Must be emptied before FilterItems runs, or FilterItems would apply the old
                    // sort again.
                    _sortDefinitions = new SortDefinitionList("");
                    if (!string.IsNullOrEmpty(_filter))
                    {
                        this.FilterItems();
                    }
                    else
                    {
                        this.Clear();
                        foreach (T obj in this.List)
                        {
                            base.Add(obj);
                        }
                    }
                }
            }
            finally
            {
                this.RaiseListChangedEvents = true;
                this.List.RaiseListChangedEvents = true;
                _sortDefinitions = new SortDefinitionList("");
            }
        }
        #endregion
        #region SupportsSearchingCore

        /// <summary>
        /// Gets a value indicating whether the list supports searching.
        /// </summary>
        /// <value></value>
        /// <returns>true if the list supports searching; otherwise, false.</returns>
        protected override bool SupportsSearchingCore
        {
            get
            {
                return true;
            }
        }
        #endregion
        #region FindCore

        /// <summary>
        /// Searches the core.
        /// </summary>
        /// <param name="prop">The prop.</param>
        /// <param name="value">The value.</param>
        /// <returns></returns>
        protected override int FindCore(PropertyDescriptor prop, object value)
        {
            // Starts at index 0, so an upward search checks only index 0.
            return this.FindCore(0, prop, value);
        }

        protected int FindCore(int startIndex, PropertyDescriptor prop, object value)
        {
            // An out-of-range start returns -1 rather than throwing.
            if (startIndex >= this.Count || startIndex < 0)
            {
                return -1;
            }

            // Properties rejected by ReflectionHelper.CheckForInternalProperies are never
            // searched.
            if (!ReflectionHelper.CheckForInternalProperies(prop))
            {
                return -1;
            }

            // The default is case-insensitive invariant matching; match-case switches to
            // case-sensitive current-culture comparison.
            StringComparison comparsion = StringComparison.InvariantCultureIgnoreCase;
            if (_findMatchCase)
            {
                comparsion = StringComparison.CurrentCulture;
            }

            // Read by name from T, so the descriptor supplies only the name.
            PropertyInfo p = typeof(T).GetProperty(prop.Name);
            if (_searchDirection == SearchDirectionType.Down)
            {
                for (int i = startIndex; i < this.Count; i++)
                {
                    // CompareValues returns the index on a hit and -1 otherwise.
                    if (this.CompareValues(i, p, value, comparsion) != -1)
                    {
                        return i;
                    }
                }
            }
            else
            {
                // An upward search walks from startIndex back to 0.
                for (int i = startIndex; i > -1; i--)
                {
                    if (this.CompareValues(i, p, value, comparsion) != -1)
                    {
                        return i;
                    }
                }
            }

            return -1;
        }

        /// <summary>
        /// Matches the item's property value against value as text: null matches only null;
        /// otherwise full equality is tried first, then a substring test, or a whole-word test when
        /// _findMatchWholeWord is set.
        /// </summary>
        private int CompareValues(int index, PropertyInfo info, object value, StringComparison comparsion)
        {
            // Items is the underlying store, indexed by view position.
            T listItem = this.Items[index];
            object propertyValue = info.GetValue(listItem, null);

            if (propertyValue == null)
            {
                // Both null counts as a hit; a null property never matches a non-null search
                // value.
                if (propertyValue == value)
                {
                    return index;
                }
            }
            else if (value != null && propertyValue != null)
            {
                // A null search value never matches a non-null property.
                if (propertyValue.ToString().Equals(value.ToString(), comparsion))
                {
                    return index;
                }
                else if (!_findMatchWholeWord)
                {
                    // The substring test uses the same comparison mode, so "Hamburg" contains
                    // "BURG" under the default case-insensitive mode.
                    if (propertyValue.ToString().IndexOf(value.ToString(), comparsion) != -1)
                    {
                        return index;
                    }
                }
                else if (_findMatchWholeWord)
                {
                    if (this.FindCodeAdvanced(propertyValue.ToString(), value.ToString()))
                    {
                        return index;
                    }
                }
            }

            return -1;
        }

        /// <summary>
        /// Whole-word test: each occurrence of searchValue is accepted when the character before
        /// it, or the string start, and the character after it, or the string end, both pass
        /// ExpressionConverter.CheckToken. The comparison mode follows _findMatchCase as in
        /// FindCore.
        /// </summary>
        private bool FindCodeAdvanced(string propertyValue, string searchValue)
        {
            bool isPreTokenStart = false;
            bool isPostTokenEnd = false;
            int indexSearchValue = 0;
            StringComparison comparsion = StringComparison.InvariantCultureIgnoreCase;

            if (_findMatchCase)
            {
                comparsion = StringComparison.CurrentCulture;
            }

            int i = propertyValue.IndexOf(searchValue, comparsion);

            while (i != -1)
            {
                // At position 0 there is no preceding character, so the string start counts as a
                // boundary.
                if (i > 0)
                {
                    char preToken = propertyValue.Substring(i - 1, 1).ToCharArray()[0];
                    isPreTokenStart = ExpressionConverter.CheckToken(preToken);
                }
                else
                {
                    isPreTokenStart = true;
                }

                // The position just after the occurrence; for "ab cd" with "cd" found at 3 this is
                // 5, the string length, so the end branch below decides.
                indexSearchValue = i + searchValue.Length;
                if (indexSearchValue < propertyValue.Length)
                {
                    char postToken = propertyValue.Substring(i + searchValue.Length, 1).ToCharArray()[0];
                    isPostTokenEnd = ExpressionConverter.CheckToken(postToken);
                }
                else
                {
                    // The occurrence runs to the end of the string, so only the character before
                    // it decides; no later occurrence could still fit.
                    return isPreTokenStart;
                }

                if (isPreTokenStart)
                {
                    if (isPostTokenEnd)
                    {
                        return true;
                    }
                }

                // The next search starts one past the current start, so overlapping occurrences
                // are tried as well.
                i = propertyValue.IndexOf(searchValue, i + 1, comparsion);
            }

            return false;
        }
        #endregion
        #region Find


        /// <summary>
        /// Downward, case-insensitive substring search from startIndex.
        /// </summary>
        public int Find(int startIndex, string propertyName, object value)
        {
            return this.Find(startIndex, propertyName, value, false, false, SearchDirectionType.Down);
        }

        /// <summary>
        /// The match options are stored in fields before FindCore runs, because FindCore and its
        /// helpers read them from there; they stay set for later FindCore calls made through
        /// binding.
        /// </summary>
        public int Find(int startIndex, string propertyName, object value, bool matchWholeWord, bool matchCase, SearchDirectionType searchDirection)
        {
            TraceInformation(TraceId.Find, string.Format("Value={0}, Property={1}, StartIndex={2}, MatchWholeWord={3}, MatchCase={4}, Direction={5}", value, propertyName, startIndex, matchWholeWord, matchCase, searchDirection));
            if (propertyName == null)
            {
                throw new ArgumentNullException("propertyName");
            }

            _findMatchWholeWord = matchWholeWord;
            _findMatchCase = matchCase;
            _searchDirection = searchDirection;

            PropertyDescriptorCollection properties = TypeDescriptor.GetProperties(typeof(T));
            // A blank property name searches every property of T in descriptor order and returns
            // the first hit; each property is scanned from the start index, so a hit in an earlier
            // property wins over an earlier row in a later one.
            if (propertyName.Trim().Length == 0)
            {
                foreach (PropertyDescriptor prop in properties)
                {
                    int retVal = -1;
                    // Start indexes at or below 0, including the -1 from the two-argument
                    // overload, begin at 0.
                    if (startIndex <= 0)
                    {
                        retVal = this.FindCore(prop, value);
                    }
                    else
                    {
                        retVal = this.FindCore(startIndex, prop, value);
                    }

                    if (retVal != -1)
                    {
                        return retVal;
                    }
                }
            }
            else
            {
                // The descriptor lookup ignores case; an unknown name throws ArgumentException.
                PropertyDescriptor prop = properties.Find(propertyName, true);
                if (prop == null)
                {
                    throw new ArgumentException(string.Format("Property \"{0}\" not found!", propertyName));
                }

                if (startIndex <= 0)
                {
                    return this.FindCore(prop, value);
                }
                else
                {
                    return this.FindCore(startIndex, prop, value);
                }
            }

            return -1;
        }


        /// <summary>
        /// Searches the whole view downward from index 0 with default options.
        /// </summary>
        public int Find(string propertyName, object value)
        {
            return this.Find(-1, propertyName, value);
        }
        #endregion
        #endregion

        #region ITypedList Members
        #region GetItemProperties

        /// <summary>
        /// Returns the properties to be used by <see cref="DataObjectView&lt;T&gt;"/>. 
        /// See <see cref="ITypedList.GetItemProperties"/>
        /// </summary>
        /// <param name="listAccessors">List of accessors</param>
        /// <returns>property descriptor collection</returns>
        public PropertyDescriptorCollection GetItemProperties(PropertyDescriptor[] listAccessors)
        {
            // retrieving properties
            PropertyDescriptorCollection properties = TypeDescriptor.GetProperties(typeof(T));

            // preparing filter and view result
            List<PropertyDescriptor> results = new List<PropertyDescriptor>();

            // iterate trough each property
            foreach (PropertyDescriptor p in properties)
            {
                // filter by name
                foreach (DisplayAttributeInfo item in this.ColumnAttributes)
                {
                    // Only properties with a ColumnAttributes entry, matched ignoring case, are
                    // exposed; a property without one is left out.
                    if (!item.PropertyName.Equals(p.Name, StringComparison.InvariantCultureIgnoreCase))
                    {
                        continue;
                    }

                    // The wrapper carries the entry's display name, browsable flag, description
                    // and read-only flag; non-browsable properties are still added here.
                    DataPropertyDescriptor miniPI = new DataPropertyDescriptor(
                            p,
                    // attributes:
                            new Attribute[]
                        {
                            new DisplayNameAttribute(item.DisplayName), 
                            new BrowsableAttribute(item.Browsable),
                            new DescriptionAttribute(item.Description),
                            new ReadOnlyAttribute(item.ReadOnly)
                                  });
                    miniPI.Ordinal = item.Ordinal;
                    // adding the mini property info to the result set
                    results.Add(miniPI);
                }
            }

            // Computed columns read their display settings from ColumnAttributes by column name
            // and are added only when browsable.
            foreach (ComputedColumn cc in this.ComputedColumns)
            {
                var columnInfo = this.ColumnAttributes[cc.ColumnName];
                var miniPI = new ComputedColumnPropertyDescriptor(cc, typeof(T), new Attribute[]
                        {
                            new DisplayNameAttribute(columnInfo.DisplayName),
                            new BrowsableAttribute(columnInfo.Browsable)
                        });
                miniPI.Ordinal = columnInfo.Ordinal;
                var pi = miniPI;
                if (pi.IsBrowsable)
                {
                    results.Add(pi);
                }
            }

            // OrderBy is stable, so equal ordinals keep the order built above: regular properties
            // in descriptor order, then computed columns. Every entry is one of the two descriptor
            // kinds, so the cast in the else branch holds.
            return new PropertyDescriptorCollection(results.OrderBy(p =>
                {
                    if (p is DataPropertyDescriptor)
                    {
                        return ((DataPropertyDescriptor)p).Ordinal;
                    }
                    else
                    {
                        return ((ComputedColumnPropertyDescriptor)p).Ordinal;
                    }
                }).ToArray());
        }
        #endregion
        #region GetListName
        /// <summary>
        /// Gets the name of the list supported by the data source that is bound to the list.
        /// </summary>
        /// <param name="listAccessors">An array of <see cref="T:System.ComponentModel.PropertyDescriptor"></see> objects, for which the list name is returned. This can be null.</param>
        /// <returns>
        /// The name of the list supported by the data source that is bound to the list.
        /// </returns>
        public string GetListName(PropertyDescriptor[] listAccessors)
        {
            // listAccessors is ignored; every request gets the shared list name.
            return this.ListName;
        }
        #endregion
        #endregion
        #region IDataObjectView Members

        #region List

        [Display(AutoGenerateField = false)]
        [Browsable(false)]
        IDataObjectProxyList IDataObjectView.List
        {
            get
            {
                // Returns the typed List through the interface type.
                return this.List;
            }
        }
        #endregion
        #region DynamicFilter

        /// <summary>
        /// Dynamically filters the view by a predicate method.
        /// </summary>
        /// <param name="predicate">Filter predicate.</param>
        void IDataObjectView.DynamicFilter(Predicate<DataObject> predicate)
        {
            // Adapts the interface's DataObject predicate to the typed DynamicFilter; T derives
            // from DataObject, so each item can be passed straight through.
            this.DynamicFilter(delegate(T item) { return predicate(item); });
        }
        #endregion
        #endregion

        #region InitializeColumnAttributes

        /// <summary>
        /// Initializes the column attributes.
        /// </summary>
        public void InitializeColumnAttributes()
        {
            // Replaces the whole collection, so display settings and ordinals changed earlier are
            // lost when this is called again.
            ColumnAttributes = new DisplayAttributeInfoCollection();
            var propertyInfos = ReflectionHelper.GetFilteredPropertyInfos(typeof(T));

            foreach (PropertyInfo item in propertyInfos)
            {
                // Each property starts out browsable; the attributes below can override each
                // setting.
                DisplayAttributeInfo displayInfo = new DisplayAttributeInfo(item.Name, true);
                ColumnAttributes.Add(displayInfo);

                // Inherited attributes count, and when several are found only the first is used;
                // the same holds for the three lookups below.
                object[] attributes = item.GetCustomAttributes(typeof(BrowsableAttribute), true);
                if (attributes.Length > 0)
                {
                    BrowsableAttribute attribute = attributes[0] as BrowsableAttribute;
                    if (attribute != null)
                    {
                        displayInfo.Browsable = attribute.Browsable;
                    }
                }

                attributes = item.GetCustomAttributes(typeof(DisplayNameAttribute), true);
                if (attributes.Length > 0)
                {
                    DisplayNameAttribute attribute = attributes[0] as DisplayNameAttribute;
                    if (attribute != null)
                    {
                        displayInfo.DisplayName = attribute.DisplayName;
                    }
                }

                attributes = item.GetCustomAttributes(typeof(DescriptionAttribute), true);
                if (attributes.Length > 0)
                {
                    DescriptionAttribute attribute = attributes[0] as DescriptionAttribute;
                    if (attribute != null)
                    {
                        displayInfo.Description = attribute.Description;
                    }
                }

                attributes = item.GetCustomAttributes(typeof(ReadOnlyAttribute), true);
                if (attributes.Length > 0)
                {
                    ReadOnlyAttribute attribute = attributes[0] as ReadOnlyAttribute;
                    if (attribute != null)
                    {
                        displayInfo.ReadOnly = attribute.IsReadOnly;
                    }
                }
            }
        }
        #endregion

        #region enum TraceId

        /// <summary>
        /// Trace ids.
        /// </summary>
        private enum TraceId
        {
            /// <summary>
            /// Values are cast to int as TraceEvent ids, so position fixes the number:
            /// DynamicFilter is 0 and Find is 8, and inserting a member renumbers every member
            /// after it.
            /// </summary>
            DynamicFilter,
            RemoveItem,
            OnListChanged,
            BaseListChanged,
            FilterItems,
            RemoveFilter,
            Sort,
            RemoveSortCore,
            Find
        }
        #endregion
    }
}
