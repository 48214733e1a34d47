/*
 * Lets a user build a sort expression for an IDataObjectView by moving its properties between a
 * list of available columns (left) and an ordered sort list (right). On Load the form reads the
 * view's current Sort and property descriptors, fills the left list, then parses the existing Sort
 * to move matching properties into the right list. A sort entry's direction is kept only as its
 * image index, 5 for ascending and 6 for descending, and GetSortingExpression turns the right list
 * back into a comma-separated string. View must be set before the form loads.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Windows.Forms;


namespace Thinktecture.DataObjectModel {
	/// <summary>
	/// Summary description for SortForm.
	/// </summary>
	public class SortForm :
		System.Windows.Forms.Form
	{
		private System.ComponentModel.IContainer components;

		// complementary
		private System.Windows.Forms.Panel sortTipPanel;
		private System.Windows.Forms.TextBox sortTipTextBox;
		private System.Windows.Forms.PictureBox sortTipPictureBox;
		private System.Windows.Forms.ImageList columnsImageList;

		// sort
		private System.Windows.Forms.TabPage sortTabPage;
		private System.Windows.Forms.Button removeColumnButton;
		private System.Windows.Forms.Button addColumnButton;
		private System.Windows.Forms.ListView sortOrderListView;
		private System.Windows.Forms.ColumnHeader chdColumn;
		private System.Windows.Forms.ColumnHeader chdColumnSort;
		private System.Windows.Forms.Label sortOrderLabel;
		private System.Windows.Forms.Button downButton;
		private System.Windows.Forms.Button upButton;
		private System.Windows.Forms.ListView sortColumnsListView;
		private System.Windows.Forms.ColumnHeader ColumnNames;
		private System.Windows.Forms.Label sortColumnsLabel;

		// main
		private System.Windows.Forms.Button cancelButton;
		private System.Windows.Forms.Button applyButton;
		private System.Windows.Forms.TabControl mainTabControl;
		private System.Windows.Forms.Button okButton;
		private System.Windows.Forms.RadioButton descendingRadioButton;
		private System.Windows.Forms.RadioButton ascendingButton;
		private System.Windows.Forms.Button clearSortButton;

		/// <summary>
		/// Taken from the first generic type argument of View's runtime type when the form loads.
		/// </summary>
		private Type _dataObjectType = null;
		private PropertyDescriptorCollection _properties = null;
		/// <summary>
		/// Sort as it was at load time; Cancel writes it back to View.
		/// </summary>
		private string _originalSortingExpression = string.Empty;

		protected override void Dispose( bool disposing )
		{
			if( disposing )
			{
				if( components != null )
					components.Dispose();
			}
			base.Dispose( disposing );
		}

		#region Windows Form Designer generated code
		/// <summary>
		/// This method is required for Windows Forms designer support.
		/// Do not change the method contents inside the source code editor. The Forms designer might
		/// not be able to load this method if it was changed manually.
		/// </summary>
		private void InitializeComponent()
		{
			this.components = new System.ComponentModel.Container();
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(SortForm));
			this.okButton = new System.Windows.Forms.Button();
			this.mainTabControl = new System.Windows.Forms.TabControl();
			this.sortTabPage = new System.Windows.Forms.TabPage();
			this.descendingRadioButton = new System.Windows.Forms.RadioButton();
			this.ascendingButton = new System.Windows.Forms.RadioButton();
			this.sortTipPanel = new System.Windows.Forms.Panel();
			this.sortTipTextBox = new System.Windows.Forms.TextBox();
			this.sortTipPictureBox = new System.Windows.Forms.PictureBox();
			this.removeColumnButton = new System.Windows.Forms.Button();
			this.addColumnButton = new System.Windows.Forms.Button();
			this.sortOrderListView = new System.Windows.Forms.ListView();
			this.chdColumn = new System.Windows.Forms.ColumnHeader();
			this.chdColumnSort = new System.Windows.Forms.ColumnHeader();
			this.sortOrderLabel = new System.Windows.Forms.Label();
			this.downButton = new System.Windows.Forms.Button();
			this.upButton = new System.Windows.Forms.Button();
			this.sortColumnsListView = new System.Windows.Forms.ListView();
			this.ColumnNames = new System.Windows.Forms.ColumnHeader();
			this.columnsImageList = new System.Windows.Forms.ImageList(this.components);
			this.sortColumnsLabel = new System.Windows.Forms.Label();
			this.cancelButton = new System.Windows.Forms.Button();
			this.applyButton = new System.Windows.Forms.Button();
			this.clearSortButton = new System.Windows.Forms.Button();
			this.mainTabControl.SuspendLayout();
			this.sortTabPage.SuspendLayout();
			this.sortTipPanel.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)(this.sortTipPictureBox)).BeginInit();
			this.SuspendLayout();
			// 
			// okButton
			// 
			this.okButton.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
			this.okButton.DialogResult = System.Windows.Forms.DialogResult.OK;
			this.okButton.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.okButton.Location = new System.Drawing.Point(298, 386);
			this.okButton.Name = "okButton";
			this.okButton.Size = new System.Drawing.Size(84, 24);
			this.okButton.TabIndex = 3;
			this.okButton.Text = "OK";
			this.okButton.Click += new System.EventHandler(this.okButton_Click);
			// 
			// mainTabControl
			// 
			this.mainTabControl.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
				| System.Windows.Forms.AnchorStyles.Left) 
				| System.Windows.Forms.AnchorStyles.Right)));
			this.mainTabControl.Controls.Add(this.sortTabPage);
			this.mainTabControl.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.mainTabControl.HotTrack = true;
			this.mainTabControl.ImageList = this.columnsImageList;
			this.mainTabControl.Location = new System.Drawing.Point(12, 12);
			this.mainTabControl.Name = "mainTabControl";
			this.mainTabControl.SelectedIndex = 0;
			this.mainTabControl.Size = new System.Drawing.Size(462, 366);
			this.mainTabControl.SizeMode = System.Windows.Forms.TabSizeMode.Fixed;
			this.mainTabControl.TabIndex = 0;
			// 
			// sortTabPage
			// 
			this.sortTabPage.Controls.Add(this.descendingRadioButton);
			this.sortTabPage.Controls.Add(this.ascendingButton);
			this.sortTabPage.Controls.Add(this.sortTipPanel);
			this.sortTabPage.Controls.Add(this.removeColumnButton);
			this.sortTabPage.Controls.Add(this.addColumnButton);
			this.sortTabPage.Controls.Add(this.sortOrderListView);
			this.sortTabPage.Controls.Add(this.sortOrderLabel);
			this.sortTabPage.Controls.Add(this.downButton);
			this.sortTabPage.Controls.Add(this.upButton);
			this.sortTabPage.Controls.Add(this.sortColumnsListView);
			this.sortTabPage.Controls.Add(this.sortColumnsLabel);
			this.sortTabPage.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.sortTabPage.ImageIndex = 6;
			this.sortTabPage.Location = new System.Drawing.Point(4, 23);
			this.sortTabPage.Name = "sortTabPage";
			this.sortTabPage.Size = new System.Drawing.Size(454, 339);
			this.sortTabPage.TabIndex = 2;
			this.sortTabPage.Text = "Sort Definition";
			this.sortTabPage.UseVisualStyleBackColor = true;
			this.sortTabPage.Visible = false;
			// 
			// descendingRadioButton
			// 
			this.descendingRadioButton.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
			this.descendingRadioButton.Image = ((System.Drawing.Image)(resources.GetObject("descendingRadioButton.Image")));
			this.descendingRadioButton.Location = new System.Drawing.Point(355, 262);
			this.descendingRadioButton.Name = "descendingRadioButton";
			this.descendingRadioButton.Size = new System.Drawing.Size(97, 25);
			this.descendingRadioButton.TabIndex = 9;
			this.descendingRadioButton.Text = "&Descending";
			this.descendingRadioButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
			this.descendingRadioButton.UseVisualStyleBackColor = true;
			// 
			// ascendingButton
			// 
			this.ascendingButton.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
			this.ascendingButton.Checked = true;
			this.ascendingButton.Image = ((System.Drawing.Image)(resources.GetObject("ascendingButton.Image")));
			this.ascendingButton.Location = new System.Drawing.Point(261, 262);
			this.ascendingButton.Name = "ascendingButton";
			this.ascendingButton.Size = new System.Drawing.Size(95, 25);
			this.ascendingButton.TabIndex = 8;
			this.ascendingButton.TabStop = true;
			this.ascendingButton.Text = "&Ascending";
			this.ascendingButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
			this.ascendingButton.UseVisualStyleBackColor = true;
			this.ascendingButton.CheckedChanged += new System.EventHandler(this.ascendingButton_CheckedChanged);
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
			this.sortTipTextBox.Text = "Select or drag the columns that you want to sort and assign a sort order!";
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
			// removeColumnButton
			// 
			this.removeColumnButton.Image = ((System.Drawing.Image)(resources.GetObject("removeColumnButton.Image")));
			this.removeColumnButton.Location = new System.Drawing.Point(205, 64);
			this.removeColumnButton.Name = "removeColumnButton";
			this.removeColumnButton.Size = new System.Drawing.Size(40, 40);
			this.removeColumnButton.TabIndex = 5;
			this.removeColumnButton.TextAlign = System.Drawing.ContentAlignment.BottomCenter;
			this.removeColumnButton.Click += new System.EventHandler(this.removeColumnButton_Click);
			// 
			// addColumnButton
			// 
			this.addColumnButton.Image = ((System.Drawing.Image)(resources.GetObject("addColumnButton.Image")));
			this.addColumnButton.Location = new System.Drawing.Point(205, 22);
			this.addColumnButton.Name = "addColumnButton";
			this.addColumnButton.Size = new System.Drawing.Size(40, 40);
			this.addColumnButton.TabIndex = 2;
			this.addColumnButton.Click += new System.EventHandler(this.addColumnButton_Click);
			// 
			// sortOrderListView
			// 
			this.sortOrderListView.AllowDrop = true;
			this.sortOrderListView.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
				| System.Windows.Forms.AnchorStyles.Left) 
				| System.Windows.Forms.AnchorStyles.Right)));
			this.sortOrderListView.Columns.AddRange(new System.Windows.Forms.ColumnHeader[] {
            this.chdColumn,
            this.chdColumnSort});
			this.sortOrderListView.FullRowSelect = true;
			this.sortOrderListView.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None;
			this.sortOrderListView.HideSelection = false;
			this.sortOrderListView.Location = new System.Drawing.Point(258, 22);
			this.sortOrderListView.MultiSelect = false;
			this.sortOrderListView.Name = "sortOrderListView";
			this.sortOrderListView.Size = new System.Drawing.Size(190, 234);
			this.sortOrderListView.SmallImageList = this.columnsImageList;
			this.sortOrderListView.TabIndex = 4;
			this.sortOrderListView.UseCompatibleStateImageBehavior = false;
			this.sortOrderListView.View = System.Windows.Forms.View.Details;
			this.sortOrderListView.SelectedIndexChanged += new System.EventHandler(this.sortOrderListView_SelectedIndexChanged);
			this.sortOrderListView.DoubleClick += new System.EventHandler(this.sortOrderListView_DoubleClick);
			this.sortOrderListView.DragDrop += new System.Windows.Forms.DragEventHandler(this.ListView_DragDrop);
			this.sortOrderListView.ItemDrag += new System.Windows.Forms.ItemDragEventHandler(this.ListView_ItemDrag);
			this.sortOrderListView.DragOver += new System.Windows.Forms.DragEventHandler(this.ListView_DragOver);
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
			// sortOrderLabel
			// 
			this.sortOrderLabel.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.sortOrderLabel.Location = new System.Drawing.Point(258, 6);
			this.sortOrderLabel.Name = "sortOrderLabel";
			this.sortOrderLabel.Size = new System.Drawing.Size(132, 18);
			this.sortOrderLabel.TabIndex = 3;
			this.sortOrderLabel.Text = "&Sort order:";
			// 
			// downButton
			// 
			this.downButton.Image = ((System.Drawing.Image)(resources.GetObject("downButton.Image")));
			this.downButton.Location = new System.Drawing.Point(205, 167);
			this.downButton.Name = "downButton";
			this.downButton.Size = new System.Drawing.Size(40, 40);
			this.downButton.TabIndex = 7;
			this.downButton.TextAlign = System.Drawing.ContentAlignment.BottomCenter;
			this.downButton.Click += new System.EventHandler(this.downButton_Click);
			// 
			// upButton
			// 
			this.upButton.Image = ((System.Drawing.Image)(resources.GetObject("upButton.Image")));
			this.upButton.Location = new System.Drawing.Point(205, 125);
			this.upButton.Name = "upButton";
			this.upButton.Size = new System.Drawing.Size(40, 40);
			this.upButton.TabIndex = 6;
			this.upButton.Click += new System.EventHandler(this.upButton_Click);
			// 
			// sortColumnsListView
			// 
			this.sortColumnsListView.AllowDrop = true;
			this.sortColumnsListView.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
				| System.Windows.Forms.AnchorStyles.Left)));
			this.sortColumnsListView.Columns.AddRange(new System.Windows.Forms.ColumnHeader[] {
            this.ColumnNames});
			this.sortColumnsListView.FullRowSelect = true;
			this.sortColumnsListView.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None;
			this.sortColumnsListView.HideSelection = false;
			this.sortColumnsListView.Location = new System.Drawing.Point(6, 22);
			this.sortColumnsListView.MultiSelect = false;
			this.sortColumnsListView.Name = "sortColumnsListView";
			this.sortColumnsListView.Size = new System.Drawing.Size(186, 264);
			this.sortColumnsListView.SmallImageList = this.columnsImageList;
			this.sortColumnsListView.TabIndex = 1;
			this.sortColumnsListView.UseCompatibleStateImageBehavior = false;
			this.sortColumnsListView.View = System.Windows.Forms.View.Details;
			this.sortColumnsListView.DoubleClick += new System.EventHandler(this.sortColumnsListView_DoubleClick);
			this.sortColumnsListView.DragDrop += new System.Windows.Forms.DragEventHandler(this.ListView_DragDrop);
			this.sortColumnsListView.ItemDrag += new System.Windows.Forms.ItemDragEventHandler(this.ListView_ItemDrag);
			this.sortColumnsListView.DragOver += new System.Windows.Forms.DragEventHandler(this.ListView_DragOver);
			// 
			// ColumnNames
			// 
			this.ColumnNames.Width = 182;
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
			this.columnsImageList.Images.SetKeyName(5, "SortAsc.ico");
			this.columnsImageList.Images.SetKeyName(6, "SortDesc.ico");
			// 
			// sortColumnsLabel
			// 
			this.sortColumnsLabel.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.sortColumnsLabel.Location = new System.Drawing.Point(6, 6);
			this.sortColumnsLabel.Name = "sortColumnsLabel";
			this.sortColumnsLabel.Size = new System.Drawing.Size(132, 18);
			this.sortColumnsLabel.TabIndex = 0;
			this.sortColumnsLabel.Text = "&Columns:";
			// 
			// cancelButton
			// 
			this.cancelButton.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
			this.cancelButton.DialogResult = System.Windows.Forms.DialogResult.Cancel;
			this.cancelButton.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.cancelButton.Location = new System.Drawing.Point(388, 386);
			this.cancelButton.Name = "cancelButton";
			this.cancelButton.Size = new System.Drawing.Size(84, 24);
			this.cancelButton.TabIndex = 4;
			this.cancelButton.Text = "Cancel";
			this.cancelButton.Click += new System.EventHandler(this.cancelButton_Click);
			// 
			// applyButton
			// 
			this.applyButton.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
			this.applyButton.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.applyButton.Location = new System.Drawing.Point(196, 386);
			this.applyButton.Name = "applyButton";
			this.applyButton.Size = new System.Drawing.Size(84, 24);
			this.applyButton.TabIndex = 2;
			this.applyButton.Text = "&Apply";
			this.applyButton.Click += new System.EventHandler(this.applyButton_Click);
			// 
			// clearSortButton
			// 
			this.clearSortButton.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
			this.clearSortButton.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.clearSortButton.Location = new System.Drawing.Point(106, 386);
			this.clearSortButton.Name = "clearSortButton";
			this.clearSortButton.Size = new System.Drawing.Size(84, 24);
			this.clearSortButton.TabIndex = 1;
			this.clearSortButton.Text = "&Clear";
			this.clearSortButton.Click += new System.EventHandler(this.clearSortButton_Click);
			// 
			// SortForm
			// 
			this.AcceptButton = this.applyButton;
			this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
			this.ClientSize = new System.Drawing.Size(484, 422);
			this.Controls.Add(this.clearSortButton);
			this.Controls.Add(this.cancelButton);
			this.Controls.Add(this.applyButton);
			this.Controls.Add(this.mainTabControl);
			this.Controls.Add(this.okButton);
			this.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
			this.MaximizeBox = false;
			this.MinimizeBox = false;
			this.MinimumSize = new System.Drawing.Size(500, 458);
			this.Name = "SortForm";
			this.ShowInTaskbar = false;
			this.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show;
			this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
			this.Text = "Sorting data";
			this.mainTabControl.ResumeLayout(false);
			this.sortTabPage.ResumeLayout(false);
			this.sortTipPanel.ResumeLayout(false);
			this.sortTipPanel.PerformLayout();
			((System.ComponentModel.ISupportInitialize)(this.sortTipPictureBox)).EndInit();
			this.ResumeLayout(false);

		}
		#endregion

		public SortForm()
		{
			//
			// Required for Windows Form Designer support
			//
			InitializeComponent();

			// Runs once the form loads, so View can be assigned after construction but must be set
			// before Show or ShowDialog.
			this.Load += new EventHandler(delegate(object sender, EventArgs e)
			{
				if (View == null)
				{
					throw new ArgumentNullException("View");
				}

				// GetGenericArguments()[0] requires View's runtime type to be generic; a
				// non-generic type would throw IndexOutOfRangeException here.
				_dataObjectType = View.GetType().GetGenericArguments()[0];
				_originalSortingExpression = View.Sort;

				_properties = ReflectionHelper.GetPropertyDescriptors(View);

				// Only the left list gets this sorter, so its items are re-sorted whenever an item
				// returns to it.
				this.sortColumnsListView.ListViewItemSorter = new ListViewSorter();

				// DoEvents lets the wait cursor appear before the lists are filled; the finally
				// block restores it even if filling throws.
				Cursor.Current = Cursors.WaitCursor;
				Application.DoEvents();

				try
				{
					// FillFieldBox must run first, because AssignSortingExpression removes the
					// already-sorted properties from the left list by matching display text.
					FillFieldBox();
					AssignSortingExpression();
				}
				finally
				{
					sortColumnsListView.Select();
					Cursor.Current = Cursors.Default;
					Application.DoEvents();
				}
			});
		}

		#region Public Members
		public IDataObjectView View { get; set; }

		public event SortChangedEventHandler SortChanged;
		#endregion

		#region Protected Members
		protected virtual void OnSortChanged(string sortingExpression)
		{
			if (SortChanged != null)
			{
				SortChanged(this, new SortChangedEventArgs(sortingExpression));
			}
		}
		#endregion
		#region Private Methods
		private void AssignSortingExpression()
		{
			// Example: "Name DESC, Age" splits into "Name DESC" and " Age"; the first finds "
			// desc" at 4, giving Name descending, and the second has no suffix, giving Age
			// ascending.
			string[] sortFields = View.Sort.Split(new char[] { ',' });

			foreach (string sortField in sortFields)
			{
				string propertyName = String.Empty;
				bool ascending = true;

				string sortValue = sortField.Replace(",", "").Trim();

				int sortIndex = sortValue.IndexOf(" asc", 0, StringComparison.CurrentCultureIgnoreCase);
				if (sortIndex != -1)
				{
					propertyName = sortValue.Substring(0, sortIndex);
				}
				else
				{
					sortIndex = sortValue.IndexOf(" desc", 0, StringComparison.CurrentCultureIgnoreCase);
					if (sortIndex != -1)
					{
						propertyName = sortValue.Substring(0, sortIndex);
						ascending = false;
					}
					else
					{
						propertyName = sortValue;
					}
				}

				// Fields that match no property are skipped. GetProperty ignores case, but
				// GetDisplayName does not, so "name" for a property named Name keeps its raw text
				// and its left-list entry is not removed.
				PropertyDescriptor property = GetProperty(propertyName);
				if (property != null)
				{
					int imageIndex = ascending ? 5 : 6;
					propertyName = GetDisplayName(propertyName);

					ListViewItem item = new ListViewItem(propertyName, imageIndex);
					item.Tag = property;

					this.sortOrderListView.Items.Add(item);

					// Matches are collected first and removed afterwards, because removing items
					// while enumerating sortColumnsListView.Items would break the enumeration.
					List<ListViewItem> toDelete = new List<ListViewItem>();
					foreach (ListViewItem colItem in this.sortColumnsListView.Items)
					{
						if (colItem.Text.Equals(propertyName))
						{
							toDelete.Add(colItem);
							item.Tag = colItem.Tag;
						}
					}

					toDelete.ForEach(new Action<ListViewItem>(delegate(ListViewItem colItem)
					{
						this.sortColumnsListView.Items.Remove(colItem);
					}));
				}
			}

			if (this.sortColumnsListView.Items.Count > 0)
				this.sortColumnsListView.Items[0].Selected = true;
			// Selecting here raises SelectedIndexChanged, which sets the direction radio buttons
			// to match the first sort entry.
			if (this.sortOrderListView.Items.Count > 0)
				this.sortOrderListView.Items[0].Selected = true;

			this.sortOrderListView.Sort();
			this.sortColumnsListView.Sort();
		}

		/// <summary>
		/// Reverse of GetDisplayName: the first property whose display name matches wins, and
		/// unknown text is returned unchanged.
		/// </summary>
		private string GetPropertyName(string displayName)
		{
			foreach (PropertyDescriptor property in _properties)
			{
				if (property.DisplayName.Equals(displayName))
					return property.Name;
			}

			return displayName;
		}

		private string GetDisplayName(string propertyName)
		{
			foreach (PropertyDescriptor property in _properties)
			{
				if (property.Name.Equals(propertyName))
					return property.DisplayName;
			}

			return propertyName;
		}

		/// <summary>
		/// Case-insensitive through ToLower, so "name" and "Name" find the same descriptor; returns
		/// null when nothing matches.
		/// </summary>
		private PropertyDescriptor GetProperty(string propertyName)
		{
			foreach (PropertyDescriptor property in _properties)
			{
				if (property.Name.ToLower() == propertyName.ToLower())
				{
					return property;
				}
			}

			return null;
		}

		/// <summary>
		/// Each item shows the property's display name with a data-type icon and carries its
		/// PropertyDescriptor in Tag for the later moves.
		/// </summary>
		private void FillFieldBox()
		{
			foreach (PropertyDescriptor property in _properties)
			{
				string displayName = GetDisplayName(property.Name);
				int imageIndex = (int)DataTypeHelper.GetImageIndex(property.PropertyType);
				ListViewItem item = new ListViewItem(displayName, imageIndex);
				item.Tag = property;
				this.sortColumnsListView.Items.Add(item);
			}
		}

		/// <summary>
		/// Ascending entries get no suffix. Example: "Name" with image 6 and "Age" with image 5
		/// build "Name DESC, Age, ", and the trailing ", " is cut to give "Name DESC, Age". An
		/// empty sort list yields an empty string.
		/// </summary>
		private string GetSortingExpression()
		{
			string sortExpression = string.Empty;

			foreach (ListViewItem sortField in this.sortOrderListView.Items)
			{
				sortExpression += GetPropertyName(sortField.Text);

				if (sortField.ImageIndex == 6)
					sortExpression += " DESC";

				sortExpression += ", ";
			}

			if (sortExpression.Length != 0)
				sortExpression = sortExpression.Substring(0, sortExpression.Length - 2);

			return sortExpression;
		}

		/// <summary>
		/// New sort entries always start ascending (image 5). The next selection in the left list
		/// is worked out before removal: the item taking the removed one's place, or the previous
		/// one if it was last. Example: 3 items, removing index 2 gives newindex 1; removing the
		/// only item gives -1, so nothing is selected.
		/// </summary>
		private void AddColumn(ListViewItem sourceItem)
		{
			int newindex;
			ListViewItem item = new ListViewItem(sourceItem.Text, 5);
			item.Tag = sourceItem.Tag;
			this.sortOrderListView.Items.Add(item);
			item.Selected = true;

			if (sourceItem.Index < this.sortColumnsListView.Items.Count - 1)
			{
				newindex = sourceItem.Index;
			}
			else
			{
				newindex = sourceItem.Index - 1;
			}

			this.sortColumnsListView.Items.Remove(sourceItem);

			if (newindex > -1)
				this.sortColumnsListView.Items[newindex].Selected = true;

			this.sortOrderListView.Select();
		}

		/// <summary>
		/// Restores the data-type icon from the Tag's PropertyType in place of the direction icon,
		/// then re-sorts the left list.
		/// </summary>
		private void RemoveColumn(ListViewItem sourceItem)
		{
			PropertyDescriptor property = sourceItem.Tag as PropertyDescriptor;
			int imageIndex = (int)DataTypeHelper.GetImageIndex(property.PropertyType);

			ListViewItem item = new ListViewItem(sourceItem.Text, imageIndex);
			item.Tag = sourceItem.Tag;
			this.sortColumnsListView.Items.Add(item);

			this.sortOrderListView.Items.Remove(sourceItem);
			this.sortColumnsListView.Sort();
		}
		#endregion

		#region User Interface interaction
		/// <summary>
		/// Moves every sort entry back to the left list with its type icon. Neither View.Sort nor
		/// SortChanged is touched until Apply, OK or Cancel.
		/// </summary>
		private void clearSortButton_Click(object sender, EventArgs e)
		{
			List<ListViewItem> toDelete = new List<ListViewItem>();
			foreach (ListViewItem item in this.sortOrderListView.Items)
			{
				PropertyDescriptor property = item.Tag as PropertyDescriptor;
				item.ImageIndex = (int)DataTypeHelper.GetImageIndex(property.PropertyType);
				toDelete.Add(item);
				this.sortOrderListView.Items.Remove(item);
			}

			toDelete.ForEach(new Action<ListViewItem>(delegate(ListViewItem item)
			{
				this.sortColumnsListView.Items.Add(item);
			}));

			this.sortColumnsListView.Sort();
		}

		/// <summary>
		/// Notifies listeners of the current expression but leaves View.Sort unchanged, so Cancel
		/// can still return to the original.
		/// </summary>
		private void applyButton_Click(object sender, EventArgs e)
		{
			string sort = GetSortingExpression();
			OnSortChanged(sort);
		}

		/// <summary>
		/// The button's DialogResult is OK, so a modal caller also sees OK after this writes the
		/// expression to View.
		/// </summary>
		private void okButton_Click(object sender, EventArgs e)
		{
			View.Sort = GetSortingExpression();
			OnSortChanged(View.Sort);
			Close();
		}

		/// <summary>
		/// Raising SortChanged with the restored expression lets listeners undo anything they
		/// applied after Apply.
		/// </summary>
		private void cancelButton_Click(object sender, EventArgs e)
		{
			View.Sort = _originalSortingExpression;
			OnSortChanged(View.Sort);
			Close();
		}

		/// <summary>
		/// Moves the selected entry one place up by removing it and reinserting it at index - 1;
		/// the first entry stays put.
		/// </summary>
		private void upButton_Click(object sender, EventArgs e)
		{
			if (this.sortOrderListView.SelectedItems.Count > 0 && this.sortOrderListView.SelectedItems[0].Index > 0)
			{
				ListViewItem item = this.sortOrderListView.SelectedItems[0];
				int newindex = item.Index;
				this.sortOrderListView.Items.Remove(item);
				this.sortOrderListView.Items.Insert(newindex - 1, item);
			}
		}

		private void downButton_Click(object sender, EventArgs e)
		{
			if (this.sortOrderListView.SelectedItems.Count > 0 && this.sortOrderListView.SelectedItems[0].Index < (this.sortOrderListView.Items.Count - 1))
			{
				ListViewItem item = this.sortOrderListView.SelectedItems[0];
				int newindex = item.Index;
				this.sortOrderListView.Items.Remove(item);
				this.sortOrderListView.Items.Insert(newindex + 1, item);
			}
		}

		/// <summary>
		/// CheckedChanged fires both when Ascending is checked and when it is unchecked by choosing
		/// Descending, so this one handler covers both directions.
		/// </summary>
		private void ascendingButton_CheckedChanged(object sender, EventArgs e)
		{
			if (this.sortOrderListView.SelectedItems.Count > 0)
			{
				if (this.ascendingButton.Checked)
				{
					this.sortOrderListView.SelectedItems[0].ImageIndex = 5;
				}
				else
				{
					this.sortOrderListView.SelectedItems[0].ImageIndex = 6;
				}
			}
		}

		private void sortColumnsListView_DoubleClick(object sender, EventArgs e)
		{
			if (this.sortColumnsListView.SelectedItems.Count > 0)
			{
				AddColumn(this.sortColumnsListView.SelectedItems[0]);
			}
		}

		private void addColumnButton_Click(object sender, EventArgs e)
		{
			if (this.sortColumnsListView.SelectedItems.Count > 0)
			{
				AddColumn(this.sortColumnsListView.SelectedItems[0]);
			}
		}

		private void sortOrderListView_DoubleClick(object sender, EventArgs e)
		{
			if (this.sortOrderListView.SelectedItems.Count > 0)
			{
				RemoveColumn(this.sortOrderListView.SelectedItems[0]);
			}
		}

		private void removeColumnButton_Click(object sender, EventArgs e)
		{
			if (this.sortOrderListView.SelectedItems.Count > 0)
			{
				RemoveColumn(this.sortOrderListView.SelectedItems[0]);
			}
		}

		/// <summary>
		/// Setting ascendingButton.Checked here can raise CheckedChanged, which writes the same
		/// image index back to the selected entry.
		/// </summary>
		private void sortOrderListView_SelectedIndexChanged(object sender, EventArgs e)
		{
			if (this.sortOrderListView.SelectedItems.Count > 0)
			{
				this.ascendingButton.Checked = (this.sortOrderListView.SelectedItems[0].ImageIndex == 5);
				this.descendingRadioButton.Checked = !(this.ascendingButton.Checked);
			}
		}
		#endregion

		#region DragDrop Events
		/// <summary>
		/// Both lists use single selection, so the selected item is the dragged payload.
		/// </summary>
		private void ListView_ItemDrag(object sender, ItemDragEventArgs e)
		{
			ListView lView = sender as ListView;

			if (lView.SelectedItems.Count > 0)
				lView.DoDragDrop(lView.SelectedItems[0], DragDropEffects.Move);
		}

		private void ListView_DragOver(object sender, DragEventArgs e)
		{
			e.Effect = DragDropEffects.Move;
		}

		/// <summary>
		/// Items dropped on their own list, or drag data that is not a ListViewItem, are ignored. A
		/// drop on the left list removes the entry from the sort, and any other drop adds it.
		/// </summary>
		private void ListView_DragDrop(object sender, DragEventArgs e)
		{
			ListViewItem item = e.Data.GetData(typeof(ListViewItem)) as ListViewItem;
			if (item == null)
				return;

			if (item.ListView == sender)
				return;

			ListView lView = sender as ListView;
			if (lView == this.sortColumnsListView)
			{
				RemoveColumn(item);
			}
			else
			{
				AddColumn(item);
			}
		}
		#endregion
	}
}
