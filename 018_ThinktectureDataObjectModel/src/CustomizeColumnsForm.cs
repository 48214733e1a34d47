/*
 * A Windows Forms dialog that lets the user pick which columns of a data object view are shown,
 * and in what order. On Load it saves each column hint's Browsable and Ordinal values. It then
 * fills the visible list from the view's typed-list properties and moves each non-browsable hint
 * whose property or computed column is found into the invisible list. Buttons, double-clicks and
 * drag-and-drop move items between the two lists, and Up/Down write new ordinals straight into
 * View.ColumnAttributes. Apply and OK copy list membership into the hints' Browsable flags, Cancel
 * restores the saved values, and all three raise ColumnAttributesChanged.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Windows.Forms;
 
#pragma warning disable

namespace Thinktecture.DataObjectModel
{
    public class CustomizeColumnsForm : Form
    {
        /// <summary>
        /// Controls created and wired in InitializeComponent; each list item's Tag holds the
        /// PropertyDescriptor it stands for.
        /// </summary>
        private Panel sortTipPanel;
        private TextBox sortTipTextBox;
        private PictureBox sortTipPictureBox;
        private ImageList columnsImageList;
        private TabPage customizeTabPage;
        private Button removeColumnButton;
        private Button addColumnButton;
        private ListView invisibleColumnsListView;
        private ColumnHeader chdColumn;
        private ColumnHeader chdColumnSort;
        private Label invisibleColumnsLabel;
        private ListView visibleColumnsListView;
        private ColumnHeader ColumnNames;
        private Label visibleColumnsLabel;
        private Button cancelButton;
        private Button applyButton;
        private TabControl mainTabControl;
        private Button okButton;
        private Button clearButton;
        private Button downButton;
        private Button upButton;
        
        /// <summary>
        /// First generic type argument of the View's runtime type, set on Load; FillFieldBox throws
        /// if it is still null.
        /// </summary>
        private Type _dataObjectType;
        private PropertyDescriptorCollection _properties;
        /// <summary>
        /// Keeps the original column settings so they can be restored when the
        /// dialog is cancelled.
        /// </summary>
        private Dictionary<string, bool> _originalBrowsable;
        /// <summary>
        /// Ordinal of each hint at Load time, keyed by the same property names as
        /// _originalBrowsable; Cancel reads both dictionaries together.
        /// </summary>
        private Dictionary<string, int> _originalOrdinal;

        /// <summary>
        /// Must be set before the form loads, or Load throws ArgumentNullException. Its runtime
        /// type must be generic, and FillFieldBox casts it to ITypedList.
        /// </summary>
        public IDataObjectView View { get; set; }

        
        /// <summary>
        /// Backing delegate for ColumnAttributesChanged, updated only through the compare-and-swap
        /// loops below.
        /// </summary>
        private EventHandler _columnAttributesChanged;
        /// <summary>An event that fires when the column attributes change.</summary>
        /// <remarks>Add an event handler to this event if you want to be notified when the
        /// column attributes have changed.</remarks>
        public event global::System.EventHandler ColumnAttributesChanged
        {
            // Lock-free subscribe: builds the combined delegate from a snapshot and stores it only
            // if the field still holds that snapshot; otherwise it retries with the value another
            // thread wrote.
            add
            {
                EventHandler oldHandler;
                EventHandler handler = this._columnAttributesChanged;
                do
                {
                    oldHandler = handler;
                    EventHandler newHandler = (EventHandler)global::System.Delegate.Combine(oldHandler, value);
                    handler = global::System.Threading.Interlocked.CompareExchange(ref this._columnAttributesChanged, newHandler, oldHandler);
                }
                while ((object)handler != (object)oldHandler);

            }
            // Same compare-and-swap retry as add, but with Delegate.Remove. Removing a handler
            // that was never added leaves the list unchanged.
            remove
            {
                EventHandler oldHandler;
                EventHandler handler = this._columnAttributesChanged;
                do
                {
                    oldHandler = handler;
                    EventHandler newHandler = (EventHandler)global::System.Delegate.Remove(oldHandler, value);
                    handler = global::System.Threading.Interlocked.CompareExchange(ref this._columnAttributesChanged, newHandler, oldHandler);
                }
                while ((object)handler != (object)oldHandler);
            }
        }
        
        /// <summary>
        /// Raises the event with EventArgs.Empty when at least one handler is subscribed; called by
        /// Apply, OK and Cancel.
        /// </summary>
        protected virtual void OnColumnAttributesChanged()
        {
            if (this._columnAttributesChanged != null)
            {
                this._columnAttributesChanged(this, global::System.EventArgs.Empty);
            }
        }
        
        public CustomizeColumnsForm()
        {
            InitializeComponent();
            this.Load += delegate(object sender, EventArgs e)
            {
                // A missing View surfaces here at show time rather than at construction, because
                // View is a settable property.
                if (View == null) throw new ArgumentNullException("View");

                
                // Dictionary.Add throws on a duplicate PropertyName, so each hint name must be
                // unique within ColumnAttributes.
                _originalBrowsable = new Dictionary<string, bool>();
                _originalOrdinal = new Dictionary<string, int>();
                foreach (DisplayAttributeInfo displayHint in View.ColumnAttributes)
                {
                    _originalBrowsable.Add(displayHint.PropertyName, displayHint.Browsable);
                    _originalOrdinal.Add(displayHint.PropertyName, displayHint.Ordinal);
                }

                // GetGenericArguments()[0] throws IndexOutOfRangeException if the View's type is
                // not generic.
                _dataObjectType = View.GetType().GetGenericArguments()[0];
                // get all the properties of the dataobject

                _properties = ReflectionHelper.GetPropertyDescriptors(_dataObjectType);

                // sort the list view
                visibleColumnsListView.ListViewItemSorter = new ListViewSorter();

                // DoEvents lets the wait cursor show before the possibly slow list filling runs.
                System.Windows.Forms.Cursor.Current = Cursors.WaitCursor;
                Application.DoEvents();

                // Order matters: FillFieldBox first puts all browsable properties in the visible
                // list, then AssignColumnAttributes moves the hidden ones out of it.
                try
                {
                    FillFieldBox();
                    AssignColumnAttributes();
                }
                finally
                {
                    // In finally so focus and the normal cursor come back even if filling throws.
                    visibleColumnsListView.Select();
                    System.Windows.Forms.Cursor.Current = Cursors.Default;
                    Application.DoEvents();
                }
            };

        }
        /// <summary>
        /// Moves hidden columns from the visible list to the invisible list, then selects the first
        /// item in each list and sorts the visible one.
        /// </summary>
        private void AssignColumnAttributes()
        {                            
            foreach (DisplayAttributeInfo displayHint in View.ColumnAttributes)
            {                                                
                PropertyDescriptor originalPropertyDescriptor = ReflectionHelper.GetPropertyDescriptor(_dataObjectType, displayHint.PropertyName);                
                // A null descriptor means the hint names no real property; it is then matched
                // against the view's computed columns.
                if (originalPropertyDescriptor == null)
                {   
                    // bei computed columns ist der property descriptor null                    
                    Type dataObjectType = View.GetType().GetGenericArguments()[0];                                          
                    foreach (ComputedColumn cColumn in View.ComputedColumns)
                    {
                        // Names are compared case-insensitively and the first match wins because
                        // of the break; if nothing matches, the descriptor stays null and the hint
                        // is skipped.
                        if (cColumn.ColumnName.Equals(displayHint.PropertyName, StringComparison.InvariantCultureIgnoreCase))
                        {                            
                            // erzeuge neuen propertydescriptor
                            ComputedColumnPropertyDescriptor newDataProperty = new ComputedColumnPropertyDescriptor(cColumn, dataObjectType,
                                new Attribute[] { new DisplayNameAttribute(displayHint.DisplayName),new BrowsableAttribute(displayHint.Browsable) });

                            newDataProperty.Ordinal = displayHint.Ordinal;
                            originalPropertyDescriptor = newDataProperty;
                            break;
                        }
                    }
                }
                
                // Only hidden hints change the lists; browsable ones are already in the visible
                // list from FillFieldBox.
                if( originalPropertyDescriptor != null && !displayHint.Browsable )
                {
                    // Real properties are wrapped so the hint's display name, browsable flag,
                    // description and read-only flag override the type's own attributes. Computed
                    // descriptors already carry the hint's display name and browsable flag.
                    if (!(originalPropertyDescriptor is ComputedColumnPropertyDescriptor))
                    {
                        originalPropertyDescriptor = new DataPropertyDescriptor(originalPropertyDescriptor);                                                                                                
                        ((DataPropertyDescriptor)originalPropertyDescriptor).Ordinal = View.ColumnAttributes[originalPropertyDescriptor.Name].Ordinal;                        
                        

                        // rewrite attributes for columns
                        DisplayNameAttribute displayName = new DisplayNameAttribute(displayHint.DisplayName);
                        BrowsableAttribute browsable = new BrowsableAttribute(displayHint.Browsable);
                        DescriptionAttribute description = new DescriptionAttribute(displayHint.Description);
                        ReadOnlyAttribute readOnlyAttribute = new ReadOnlyAttribute(displayHint.ReadOnly);

                        DataPropertyDescriptor newDataProperty = new DataPropertyDescriptor(
                            originalPropertyDescriptor, new Attribute[] { displayName, browsable, description, readOnlyAttribute });

                        newDataProperty.Ordinal = displayHint.Ordinal;
                        originalPropertyDescriptor = newDataProperty;
                    }
                    // Index into columnsImageList, so the icon reflects the property's data type.
                    int imageIndex = (int)DataTypeHelper.GetImageIndex(originalPropertyDescriptor.PropertyType);
                    string propertyDisplayName = (String.IsNullOrEmpty(originalPropertyDescriptor.DisplayName) ? originalPropertyDescriptor.Name : originalPropertyDescriptor.DisplayName);
                    ListViewItem invisibleColumnsListViewItem = new ListViewItem(propertyDisplayName, imageIndex);
                    invisibleColumnsListViewItem.Tag = originalPropertyDescriptor;
                    invisibleColumnsListView.Items.Add(invisibleColumnsListViewItem);
                    
                    // aus der anderen liste löschen
                    List<ListViewItem> itemsToRemove = new List<ListViewItem>();
                    
                    // Matches are collected first and removed afterwards because the Items
                    // collection can't change during foreach.
                    foreach (ListViewItem colItem in visibleColumnsListView.Items)
                    {                                                
                        if ( ((PropertyDescriptor)colItem.Tag).Name.Equals(displayHint.PropertyName, StringComparison.InvariantCultureIgnoreCase) )
                        {                                                        
                            itemsToRemove.Add(colItem);                                
                        }                        
                    }
                    
                    itemsToRemove.ForEach(delegate (ListViewItem colItem){visibleColumnsListView.Items.Remove(colItem);});
                }
            }
            // Preselecting gives the Add/Remove buttons and double-click a target without the user
            // clicking first.
            if (visibleColumnsListView.Items.Count > 0)
                visibleColumnsListView.Items[0].Selected = true;

            if ( invisibleColumnsListView.Items.Count > 0 )
                invisibleColumnsListView.Items[0].Selected = true;

            visibleColumnsListView.Sort();
                                    
        }

        /// <summary>
        /// Adds one visible-list item per browsable descriptor that the View reports through
        /// ITypedList, using DisplayName or, if that is empty, Name.
        /// </summary>
        private void FillFieldBox()
        {
            if (_dataObjectType == null)
                throw new ArgumentNullException("DataObject");

            PropertyDescriptorCollection properties = ReflectionHelper.GetPropertyDescriptors((ITypedList)View);            

            foreach (PropertyDescriptor pDescriptor in properties)
            {
                if (pDescriptor.IsBrowsable)
                {
                    int imageIndex = (int)DataTypeHelper.GetImageIndex(pDescriptor.PropertyType);
                    string propertyDisplayName = (String.IsNullOrEmpty(pDescriptor.DisplayName) ? pDescriptor.Name : pDescriptor.DisplayName);
                    ListViewItem visibleColumnsListViewItem = new ListViewItem(propertyDisplayName, imageIndex);
                    visibleColumnsListViewItem.Tag = pDescriptor;
                    visibleColumnsListView.Items.Add(visibleColumnsListViewItem);
                }
            }
        }

        /// <summary>
        /// Writes list membership back to the hints: Browsable becomes true for items in the
        /// visible list and false for items in the invisible list. Hints found in neither list keep
        /// their value.
        /// </summary>
        private void ChangeColumnAttributes()
        {

            PropertyDescriptor pDescriptor;
            // set displayed columns
            foreach (ListViewItem colItem in visibleColumnsListView.Items)
            {
                foreach (DisplayAttributeInfo displayHint in View.ColumnAttributes)
                {
                    pDescriptor = colItem.Tag as PropertyDescriptor;
                    
                    // Case-insensitive match, the same rule AssignColumnAttributes uses when it
                    // builds the lists.
                    if (pDescriptor.Name.Equals(displayHint.PropertyName, StringComparison.InvariantCultureIgnoreCase))
                        displayHint.Browsable = true;
                }
            }
            // set not displayed columns
            foreach (ListViewItem colItem in invisibleColumnsListView.Items)
            {
                pDescriptor = colItem.Tag as PropertyDescriptor;
                foreach (DisplayAttributeInfo displayHint in View.ColumnAttributes)
                {
                    if (pDescriptor.Name.Equals(displayHint.PropertyName, StringComparison.InvariantCultureIgnoreCase))
                        displayHint.Browsable = false;
                }
            }
        }
        
        
        
        /// <summary>
        /// Renumbers every visible column by its list position and stores that number in both the
        /// descriptor and View.ColumnAttributes right away. Cancel can undo this only through the
        /// saved ordinals.
        /// </summary>
        private void RefreshOrdinal()
        {
            // Example: after moving the item at index 2 up, it gets ordinal 1 and the item it
            // passed gets 2.
            for (int i = 0; i < visibleColumnsListView.Items.Count; i++)
            {
                PropertyDescriptor pd = visibleColumnsListView.Items[i].Tag as PropertyDescriptor;
                if (pd is DataPropertyDescriptor)
                {
                    ((DataPropertyDescriptor)pd).Ordinal = i;
                }
                else if (pd is ComputedColumnPropertyDescriptor)
                {
                    ((ComputedColumnPropertyDescriptor)pd).Ordinal = i;
                }
                // update hint in collection
                View.ColumnAttributes[pd.Name].Ordinal = i;
            }
            // Up/Down clear the sorter so the insert position holds; a new sorter is installed
            // here and the list is sorted again.
            visibleColumnsListView.ListViewItemSorter = new ListViewSorter();
            visibleColumnsListView.Sort();
        }
        
        /// <summary>
        /// Hides a column: copies the visible-list item into the invisible list, removes the
        /// original and selects a neighbour in the visible list.
        /// </summary>
        private void AddColumn(ListViewItem sourceItem)
        {
            ListViewItem visibleColumnsListViewItem = new ListViewItem(sourceItem.Text, sourceItem.ImageIndex);
            visibleColumnsListViewItem.Tag = sourceItem.Tag;
            // A new item is created because a ListViewItem can't belong to two ListViews at once.
            invisibleColumnsListView.Items.Add(visibleColumnsListViewItem);
            visibleColumnsListViewItem.Selected = true;

            int	index;            
            // If the removed item wasn't last, its successor slides into the same index; otherwise
            // the previous item is selected. Example: with 3 items, removing index 2 selects index
            // 1; removing the only item gives -1 and selects nothing.
            if (sourceItem.Index < visibleColumnsListView.Items.Count - 1)
            {
                index = sourceItem.Index;
            }
            else
            {
                    index = sourceItem.Index - 1;
            }
            
            visibleColumnsListView.Items.Remove(sourceItem);
            if (index > -1)
                visibleColumnsListView.Items[index].Selected = true;
            invisibleColumnsListView.Select();
        }

        /// <summary>
        /// Shows a column: the mirror of AddColumn, appending a copy to the visible list and
        /// selecting a neighbour in the invisible list.
        /// </summary>
        private void RemoveColumn(ListViewItem sourceItem)
        {
            ListViewItem visibleColumnsListViewItem = new ListViewItem(sourceItem.Text, sourceItem.ImageIndex);
            visibleColumnsListViewItem.Tag = sourceItem.Tag;
            visibleColumnsListView.Items.Add(visibleColumnsListViewItem);
            visibleColumnsListViewItem.Selected = true;

            int index=0;            
            if (sourceItem.Index < invisibleColumnsListView.Items.Count-1)
            {
                index=sourceItem.Index;
            }
            else
            {
                index = sourceItem.Index - 1;
            }

            invisibleColumnsListView.Items.Remove(sourceItem);
            if (index > -1)
                invisibleColumnsListView.Items[index].Selected = true;
        }
        /// <summary>
        /// Starts a move drag with the first selected item as the data, which ListView_DragDrop
        /// reads back by type.
        /// </summary>
        private void ListView_ItemDrag(object sender, ItemDragEventArgs e)
        {
            ListView senderTmp = sender as ListView;
            if (senderTmp.SelectedItems.Count > 0)
                senderTmp.DoDragDrop(senderTmp.SelectedItems[0], DragDropEffects.Move);
        }

        /// <summary>
        /// Always allows Move, because without a non-None effect the drop event would not fire on
        /// either list.
        /// </summary>
        private void ListView_DragOver(object sender, DragEventArgs e)
        {
            e.Effect = DragDropEffects.Move;
        }

        /// <summary>
        /// Drops on the list the item came from are ignored. A drop on the visible list shows the
        /// column and a drop on the invisible list hides it.
        /// </summary>
        private void ListView_DragDrop(Object sender, DragEventArgs e)
        {
            ListViewItem dropItem = e.Data.GetData(typeof(ListViewItem)) as ListViewItem;
            if (null == dropItem)
            {
                return;
            }
            if ((dropItem.ListView == sender))
            {
                return;
            }

            ListView senderTmp = sender as ListView;
            if (senderTmp == visibleColumnsListView)
            {
                // Remove
                RemoveColumn(dropItem);
            }
            else
            {
                // Add
                AddColumn(dropItem);
            }
        }
        /// <summary>
        /// Also wired to a double-click on the visible list, so a double-click hides the selected
        /// column.
        /// </summary>
        private void addColumnButton_Click(object sender, EventArgs e)
        {
            if (visibleColumnsListView.SelectedItems.Count > 0)
                AddColumn(visibleColumnsListView.SelectedItems[0]);
        }

        /// <summary>
        /// Also wired to a double-click on the invisible list, so a double-click shows the selected
        /// column.
        /// </summary>
        private void removeColumnButton_Click(object sender, EventArgs e)
        {
            if (invisibleColumnsListView.SelectedItems.Count > 0)
                RemoveColumn(invisibleColumnsListView.SelectedItems[0]);
        }

        private void upButton_Click(object sender, EventArgs e)
        {
            if (visibleColumnsListView.SelectedItems.Count > 0)
            {
                ListViewItem i = visibleColumnsListView.SelectedItems[0];
                int idx = i.Index;
                if (idx > 0)
                {
                    // Without clearing the sorter and sort order, the ListView would re-sort after
                    // Insert and undo the move.
                    visibleColumnsListView.ListViewItemSorter = null;
                    visibleColumnsListView.Sorting = SortOrder.None;
                    visibleColumnsListView.Items.RemoveAt(idx);
                    visibleColumnsListView.Items.Insert(idx - 1, i);                    
                    RefreshOrdinal();                    
                }
            }
        }

        private void downButton_Click(object sender, EventArgs e)
        {
            if (visibleColumnsListView.SelectedItems.Count > 0)
            {
                ListViewItem i = visibleColumnsListView.SelectedItems[0];
                int idx = i.Index;
                // The last item can't move down; the check keeps Insert from getting an index past
                // the end.
                if (idx < visibleColumnsListView.Items.Count - 1)
                {
                    visibleColumnsListView.ListViewItemSorter = null;
                    visibleColumnsListView.Sorting = SortOrder.None;
                    visibleColumnsListView.Items.RemoveAt(idx);
                    visibleColumnsListView.Items.Insert(idx + 1, i);
                    RefreshOrdinal();
                }
            }
        }

        private void clearButton_Click(object sender, EventArgs e)
        {
            // Each item is removed from the invisible list before it is added to the visible one,
            // since an item can't belong to two lists. Hints change only on Apply or OK.
            List<ListViewItem> itemsToDelete = new List<ListViewItem>();

            // Move all invisible columns to visible columns
            foreach (ListViewItem item in invisibleColumnsListView.Items)
            {
                itemsToDelete.Add(item);                
                invisibleColumnsListView.Items.Remove(item);
            }
            itemsToDelete.ForEach(delegate(ListViewItem item) { visibleColumnsListView.Items.Add(item); });
        }

        /// <summary>
        /// Commits Browsable flags and notifies listeners but keeps the dialog open. Ordinals were
        /// already written by Up/Down.
        /// </summary>
        private void applyButton_Click(object sender, EventArgs e)
        {
            ChangeColumnAttributes();
            OnColumnAttributesChanged();
        }

        private void okButton_Click(object sender, EventArgs e)
        {
            ChangeColumnAttributes();
            OnColumnAttributesChanged();
            Close();
        }

        /// <summary>
        /// Restores every hint to its Load-time Browsable and Ordinal, which also reverts anything
        /// committed earlier with Apply, then notifies listeners so they redraw.
        /// </summary>
        private void cancelButton_Click(object sender, EventArgs e)
        {
            foreach (string propertyName in _originalBrowsable.Keys)
            {
                View.ColumnAttributes[propertyName].Browsable = _originalBrowsable[propertyName];
                View.ColumnAttributes[propertyName].Ordinal = _originalOrdinal[propertyName];
            }

            OnColumnAttributesChanged();
            Close();
        }


        
        #region disposing

        /// <summary>
        /// Disposing the container also disposes the image list, which was created with it.
        /// </summary>
        protected override void Dispose( bool disposing )
        {
            if( disposing )
            {
                if(components != null)
                {
                    components.Dispose();
                }
            }
            base.Dispose( disposing );
        }

        #endregion

        #region Windows Form Designer generated code

        private System.ComponentModel.IContainer components;

        /// <summary>
        /// Builds the two list views in Details mode with single selection, shared drag-and-drop
        /// handlers and swapped double-click handlers, so double-clicking moves an item to the
        /// other list. The image list's order defines the icon indexes used by DataTypeHelper and
        /// the tab, and AcceptButton is Apply, so Enter commits without closing.
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(CustomizeColumnsForm));
            this.sortTipPanel = new System.Windows.Forms.Panel();
            this.sortTipTextBox = new System.Windows.Forms.TextBox();
            this.sortTipPictureBox = new System.Windows.Forms.PictureBox();
            this.columnsImageList = new System.Windows.Forms.ImageList(this.components);
            this.customizeTabPage = new System.Windows.Forms.TabPage();
            this.downButton = new System.Windows.Forms.Button();
            this.upButton = new System.Windows.Forms.Button();
            this.removeColumnButton = new System.Windows.Forms.Button();
            this.addColumnButton = new System.Windows.Forms.Button();
            this.invisibleColumnsListView = new System.Windows.Forms.ListView();
            this.chdColumn = new System.Windows.Forms.ColumnHeader();
            this.chdColumnSort = new System.Windows.Forms.ColumnHeader();
            this.invisibleColumnsLabel = new System.Windows.Forms.Label();
            this.visibleColumnsListView = new System.Windows.Forms.ListView();
            this.ColumnNames = new System.Windows.Forms.ColumnHeader();
            this.visibleColumnsLabel = new System.Windows.Forms.Label();
            this.cancelButton = new System.Windows.Forms.Button();
            this.applyButton = new System.Windows.Forms.Button();
            this.mainTabControl = new System.Windows.Forms.TabControl();
            this.okButton = new System.Windows.Forms.Button();
            this.clearButton = new System.Windows.Forms.Button();
            this.sortTipPanel.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.sortTipPictureBox)).BeginInit();
            this.customizeTabPage.SuspendLayout();
            this.mainTabControl.SuspendLayout();
            this.SuspendLayout();
            // 
            // sortTipPanel
            // 
            this.sortTipPanel.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.sortTipPanel.BackColor = System.Drawing.SystemColors.Info;
            this.sortTipPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.sortTipPanel.Controls.Add(this.sortTipTextBox);
            this.sortTipPanel.Controls.Add(this.sortTipPictureBox);
            this.sortTipPanel.Location = new System.Drawing.Point(6, 293);
            this.sortTipPanel.Name = "sortTipPanel";
            this.sortTipPanel.Size = new System.Drawing.Size(442, 40);
            this.sortTipPanel.TabIndex = 40;
            this.sortTipPanel.TabStop = true;
            // 
            // sortTipTextBox
            // 
            this.sortTipTextBox.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.sortTipTextBox.BackColor = System.Drawing.SystemColors.Info;
            this.sortTipTextBox.BorderStyle = System.Windows.Forms.BorderStyle.None;
            this.sortTipTextBox.Location = new System.Drawing.Point(34, 12);
            this.sortTipTextBox.Multiline = true;
            this.sortTipTextBox.Name = "sortTipTextBox";
            this.sortTipTextBox.Size = new System.Drawing.Size(408, 18);
            this.sortTipTextBox.TabIndex = 44;
            this.sortTipTextBox.TabStop = false;
            this.sortTipTextBox.Text = "Select or drag the columns that you want to hide!";
            // 
            // sortTipPictureBox
            // 
            this.sortTipPictureBox.BackColor = System.Drawing.SystemColors.Info;
            this.sortTipPictureBox.Image = ((System.Drawing.Image)(resources.GetObject("sortTipPictureBox.Image")));
            this.sortTipPictureBox.Location = new System.Drawing.Point(-1, 3);
            this.sortTipPictureBox.Name = "sortTipPictureBox";
            this.sortTipPictureBox.Size = new System.Drawing.Size(30, 30);
            this.sortTipPictureBox.TabIndex = 39;
            this.sortTipPictureBox.TabStop = false;
            // 
            // columnsImageList
            // 
            this.columnsImageList.ImageStream = ((System.Windows.Forms.ImageListStreamer)(resources.GetObject("columnsImageList.ImageStream")));
            this.columnsImageList.TransparentColor = System.Drawing.Color.Transparent;
            this.columnsImageList.Images.SetKeyName(0, "Numeric.ico");
            this.columnsImageList.Images.SetKeyName(1, "String.ico");
            this.columnsImageList.Images.SetKeyName(2, "DateTime.ico");
            this.columnsImageList.Images.SetKeyName(3, "Bool.ico");
            this.columnsImageList.Images.SetKeyName(4, "Image.ico");
            this.columnsImageList.Images.SetKeyName(5, "Column.ico");
            // 
            // customizeTabPage
            // 
            this.customizeTabPage.Controls.Add(this.downButton);
            this.customizeTabPage.Controls.Add(this.upButton);
            this.customizeTabPage.Controls.Add(this.sortTipPanel);
            this.customizeTabPage.Controls.Add(this.removeColumnButton);
            this.customizeTabPage.Controls.Add(this.addColumnButton);
            this.customizeTabPage.Controls.Add(this.invisibleColumnsListView);
            this.customizeTabPage.Controls.Add(this.invisibleColumnsLabel);
            this.customizeTabPage.Controls.Add(this.visibleColumnsListView);
            this.customizeTabPage.Controls.Add(this.visibleColumnsLabel);
            this.customizeTabPage.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.customizeTabPage.ImageIndex = 5;
            this.customizeTabPage.Location = new System.Drawing.Point(4, 23);
            this.customizeTabPage.Name = "customizeTabPage";
            this.customizeTabPage.Size = new System.Drawing.Size(454, 339);
            this.customizeTabPage.TabIndex = 2;
            this.customizeTabPage.Text = "Columns";
            this.customizeTabPage.UseVisualStyleBackColor = true;
            this.customizeTabPage.Visible = false;
            // 
            // downButton
            // 
            this.downButton.Image = ((System.Drawing.Image)(resources.GetObject("downButton.Image")));
            this.downButton.Location = new System.Drawing.Point(204, 176);
            this.downButton.Name = "downButton";
            this.downButton.Size = new System.Drawing.Size(40, 40);
            this.downButton.TabIndex = 42;
            this.downButton.TextAlign = System.Drawing.ContentAlignment.BottomCenter;
            this.downButton.Click += new System.EventHandler(this.downButton_Click);
            // 
            // upButton
            // 
            this.upButton.Image = ((System.Drawing.Image)(resources.GetObject("upButton.Image")));
            this.upButton.Location = new System.Drawing.Point(204, 130);
            this.upButton.Name = "upButton";
            this.upButton.Size = new System.Drawing.Size(40, 40);
            this.upButton.TabIndex = 41;
            this.upButton.Click += new System.EventHandler(this.upButton_Click);
            // 
            // removeColumnButton
            // 
            this.removeColumnButton.Anchor = (System.Windows.Forms.AnchorStyles.Bottom 
            | System.Windows.Forms.AnchorStyles.Left);
            this.removeColumnButton.Image = ((System.Drawing.Image)(resources.GetObject("removeColumnButton.Image")));
            this.removeColumnButton.Location = new System.Drawing.Point(204, 68);
            this.removeColumnButton.Name = "removeColumnButton";
            this.removeColumnButton.Size = new System.Drawing.Size(40, 40);
            this.removeColumnButton.TabIndex = 5;
            this.removeColumnButton.TextAlign = System.Drawing.ContentAlignment.BottomCenter;
            this.removeColumnButton.Click += new System.EventHandler(this.removeColumnButton_Click);
            // 
            // addColumnButton
            // 
            this.addColumnButton.Image = ((System.Drawing.Image)(resources.GetObject("addColumnButton.Image")));
            this.addColumnButton.Location = new System.Drawing.Point(204, 22);
            this.addColumnButton.Name = "addColumnButton";
            this.addColumnButton.Size = new System.Drawing.Size(40, 40);
            this.addColumnButton.TabIndex = 2;
            this.addColumnButton.Click += new System.EventHandler(this.addColumnButton_Click);
            // 
            // invisibleColumnsListView
            // 
            this.invisibleColumnsListView.AllowDrop = true;
            this.invisibleColumnsListView.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.invisibleColumnsListView.Columns.AddRange(new System.Windows.Forms.ColumnHeader[] {
            this.chdColumn,
            this.chdColumnSort});
            this.invisibleColumnsListView.FullRowSelect = true;
            this.invisibleColumnsListView.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None;
            this.invisibleColumnsListView.HideSelection = false;
            this.invisibleColumnsListView.Location = new System.Drawing.Point(258, 22);
            this.invisibleColumnsListView.MultiSelect = false;
            this.invisibleColumnsListView.Name = "invisibleColumnsListView";
            this.invisibleColumnsListView.Size = new System.Drawing.Size(190, 264);
            this.invisibleColumnsListView.SmallImageList = this.columnsImageList;
            this.invisibleColumnsListView.TabIndex = 4;
            this.invisibleColumnsListView.UseCompatibleStateImageBehavior = false;
            this.invisibleColumnsListView.View = System.Windows.Forms.View.Details;
            this.invisibleColumnsListView.DoubleClick += new System.EventHandler(this.removeColumnButton_Click);
            this.invisibleColumnsListView.DragDrop += new System.Windows.Forms.DragEventHandler(this.ListView_DragDrop);
            this.invisibleColumnsListView.ItemDrag += new System.Windows.Forms.ItemDragEventHandler(this.ListView_ItemDrag);
            this.invisibleColumnsListView.DragOver += new System.Windows.Forms.DragEventHandler(this.ListView_DragOver);
            // 
            // chdColumn
            // 
            this.chdColumn.Text = "Titel";
            this.chdColumn.Width = 182;
            // 
            // chdColumnSort
            // 
            this.chdColumnSort.Text = "Sort";
            this.chdColumnSort.Width = 0;
            // 
            // invisibleColumnsLabel
            // 
            this.invisibleColumnsLabel.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.invisibleColumnsLabel.Location = new System.Drawing.Point(258, 6);
            this.invisibleColumnsLabel.Name = "invisibleColumnsLabel";
            this.invisibleColumnsLabel.Size = new System.Drawing.Size(132, 18);
            this.invisibleColumnsLabel.TabIndex = 3;
            this.invisibleColumnsLabel.Text = "I&nvisible columns:";
            // 
            // visibleColumnsListView
            // 
            this.visibleColumnsListView.AllowDrop = true;
            this.visibleColumnsListView.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left)));
            this.visibleColumnsListView.Columns.AddRange(new System.Windows.Forms.ColumnHeader[] {
            this.ColumnNames});
            this.visibleColumnsListView.FullRowSelect = true;
            this.visibleColumnsListView.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None;
            this.visibleColumnsListView.HideSelection = false;
            this.visibleColumnsListView.Location = new System.Drawing.Point(6, 22);
            this.visibleColumnsListView.MultiSelect = false;
            this.visibleColumnsListView.Name = "visibleColumnsListView";
            this.visibleColumnsListView.Size = new System.Drawing.Size(186, 264);
            this.visibleColumnsListView.SmallImageList = this.columnsImageList;
            this.visibleColumnsListView.TabIndex = 1;
            this.visibleColumnsListView.UseCompatibleStateImageBehavior = false;
            this.visibleColumnsListView.View = System.Windows.Forms.View.Details;
            this.visibleColumnsListView.DoubleClick += new System.EventHandler(this.addColumnButton_Click);
            this.visibleColumnsListView.DragDrop += new System.Windows.Forms.DragEventHandler(this.ListView_DragDrop);
            this.visibleColumnsListView.ItemDrag += new System.Windows.Forms.ItemDragEventHandler(this.ListView_ItemDrag);
            this.visibleColumnsListView.DragOver += new System.Windows.Forms.DragEventHandler(this.ListView_DragOver);
            // 
            // ColumnNames
            // 
            this.ColumnNames.Width = 182;
            // 
            // visibleColumnsLabel
            // 
            this.visibleColumnsLabel.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.visibleColumnsLabel.Location = new System.Drawing.Point(6, 6);
            this.visibleColumnsLabel.Name = "visibleColumnsLabel";
            this.visibleColumnsLabel.Size = new System.Drawing.Size(132, 18);
            this.visibleColumnsLabel.TabIndex = 0;
            this.visibleColumnsLabel.Text = "&Visible columns:";
            // 
            // cancelButton
            // 
            this.cancelButton.Anchor = (System.Windows.Forms.AnchorStyles.Bottom 
            | System.Windows.Forms.AnchorStyles.Right);
            this.cancelButton.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.cancelButton.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.cancelButton.Location = new System.Drawing.Point(388, 386);
            this.cancelButton.Name = "cancelButton";
            this.cancelButton.Size = new System.Drawing.Size(84, 24);
            this.cancelButton.TabIndex = 4;
            this.cancelButton.Text = "Cancel";
            this.cancelButton.Click += new System.EventHandler(this.cancelButton_Click);
            // 
            // applyButton
            // 
            this.applyButton.Anchor = (System.Windows.Forms.AnchorStyles.Bottom 
            | System.Windows.Forms.AnchorStyles.Right);
            this.applyButton.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.applyButton.Location = new System.Drawing.Point(196, 386);
            this.applyButton.Name = "applyButton";
            this.applyButton.Size = new System.Drawing.Size(84, 24);
            this.applyButton.TabIndex = 2;
            this.applyButton.Text = "&Apply";
            this.applyButton.Click += new System.EventHandler(this.applyButton_Click);
            // 
            // mainTabControl
            // 
            this.mainTabControl.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.mainTabControl.Controls.Add(this.customizeTabPage);
            this.mainTabControl.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.mainTabControl.HotTrack = true;
            this.mainTabControl.ImageList = this.columnsImageList;
            this.mainTabControl.Location = new System.Drawing.Point(12, 12);
            this.mainTabControl.Name = "mainTabControl";
            this.mainTabControl.SelectedIndex = 0;
            this.mainTabControl.Size = new System.Drawing.Size(462, 366);
            this.mainTabControl.SizeMode = System.Windows.Forms.TabSizeMode.Fixed;
            this.mainTabControl.TabIndex = 0;
            // 
            // okButton
            // 
            this.okButton.Anchor = (System.Windows.Forms.AnchorStyles.Bottom 
            | System.Windows.Forms.AnchorStyles.Right);
            this.okButton.DialogResult = System.Windows.Forms.DialogResult.OK;
            this.okButton.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.okButton.Location = new System.Drawing.Point(298, 386);
            this.okButton.Name = "okButton";
            this.okButton.Size = new System.Drawing.Size(84, 24);
            this.okButton.TabIndex = 3;
            this.okButton.Text = "OK";
            this.okButton.Click += new System.EventHandler(this.okButton_Click);
            // 
            // clearButton
            // 
            this.clearButton.Anchor = (System.Windows.Forms.AnchorStyles.Bottom 
            | System.Windows.Forms.AnchorStyles.Right);
            this.clearButton.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.clearButton.Location = new System.Drawing.Point(106, 386);
            this.clearButton.Name = "clearButton";
            this.clearButton.Size = new System.Drawing.Size(84, 24);
            this.clearButton.TabIndex = 1;
            this.clearButton.Text = "&Clear";
            this.clearButton.Click += new System.EventHandler(this.clearButton_Click);
            // 
            // CustomizeColumnsForm
            // 
            this.AcceptButton = this.applyButton;
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(484, 422);
            this.Controls.Add(this.clearButton);
            this.Controls.Add(this.cancelButton);
            this.Controls.Add(this.applyButton);
            this.Controls.Add(this.mainTabControl);
            this.Controls.Add(this.okButton);
            this.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.MinimumSize = new System.Drawing.Size(500, 458);
            this.Name = "CustomizeColumnsForm";
            this.ShowInTaskbar = false;
            this.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show;
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "Customize Columns";
            this.sortTipPanel.ResumeLayout(false);
            this.sortTipPanel.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.sortTipPictureBox)).EndInit();
            this.customizeTabPage.ResumeLayout(false);
            this.mainTabControl.ResumeLayout(false);
            this.ResumeLayout(false);

        }

        #endregion
    }
}
