// Stand-in for DevExpress.XtraTreeList (DevExpress's tree list): a Windows Forms tree view over the
// DataSource's rows, nested by KeyFieldName and ParentFieldName, each node showing its visible columns'
// values; nodes carry their data record, Selection holds the selected node.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.XtraTreeList.Columns;
using DevExpress.XtraTreeList.Nodes;

namespace DevExpress.XtraTreeList
{
    public enum FindMode { Default, Always, FindClick }
    public enum FilterMode { Default, Standard, Smart, Extended, ParentBranch, EntireBranch }
    public enum DefaultNodeCheckBoxStyle { Default, Check, Radio }
    public enum DragNodesMode { None, Single, Multiple }

    public partial class TreeList : Control, ISupportInitialize
    {
        readonly TreeView tree = new TreeView { Dock = DockStyle.Fill, HideSelection = false };
        object dataSource;
        public TreeList()
        {
            Size = new System.Drawing.Size(200, 200);
            Nodes = new TreeListNodes(this, null);
            Controls.Add(tree);
            tree.DoubleClick += (s, e) => OnDoubleClick(e);
            tree.AfterSelect += (s, e) => FocusedNodeChanged?.Invoke(this, EventArgs.Empty);
            tree.AfterCheck += (s, e) => AfterCheckNode?.Invoke(this, EventArgs.Empty);
        }
        public TreeListColumnCollection Columns { get; } = new TreeListColumnCollection();
        public string KeyFieldName { get; set; } = "ID";
        public string ParentFieldName { get; set; } = "ParentID";
        public object RootValue { get; set; }
        public object DataSource { get => dataSource; set { dataSource = value; RefreshDataSource(); } }
        public int TreeLevelWidth { get; set; } = 18;
        public TreeListOptionsView OptionsView { get; } = new TreeListOptionsView();
        public TreeListOptionsBehavior OptionsBehavior { get; } = new TreeListOptionsBehavior();
        public TreeListOptionsFind OptionsFind { get; } = new TreeListOptionsFind();
        public TreeListOptionsFilter OptionsFilter { get; } = new TreeListOptionsFilter();
        public TreeListOptionsCustomization OptionsCustomization { get; } = new TreeListOptionsCustomization();
        public TreeListOptionsNavigation OptionsNavigation { get; } = new TreeListOptionsNavigation();
        public TreeListOptionsDragAndDrop OptionsDragAndDrop { get; } = new TreeListOptionsDragAndDrop();
        public TreeListOptionsSelection OptionsSelection { get; } = new TreeListOptionsSelection();
        public DevExpress.XtraEditors.Repository.RepositoryItemCollection RepositoryItems { get; } = new DevExpress.XtraEditors.Repository.RepositoryItemCollection();
        /// <summary>
        /// Holds at most the focused node, even when OptionsSelection.MultiSelect is on, whereas
        /// DevExpress's tree list lets several nodes be selected at once with multi-select enabled.
        /// </summary>
        public IEnumerable<TreeListNode> Selection => tree.SelectedNode?.Tag is TreeListNode n ? new[] { n } : new TreeListNode[0];
        public TreeListNode FocusedNode { get => tree.SelectedNode?.Tag as TreeListNode; set => tree.SelectedNode = value?.View; }
        public TreeListNodes Nodes { get; }
        public object MenuManager { get; set; }
        public object SelectImageList { get; set; }
        public object StateImageList { get; set; }
        public TreeListOptionsMenu OptionsMenu { get; } = new TreeListOptionsMenu();
        public void SelectNode(TreeListNode node) => FocusedNode = node;
        public void BeginUnboundLoad() => tree.BeginUpdate();
        /// <summary>Shows the nodes added without a data source.</summary>
        public void EndUnboundLoad() { tree.Nodes.Clear(); foreach (var n in Nodes) tree.Nodes.Add(n.CreateView()); tree.EndUpdate(); }
        public object GetDataRecordByNode(TreeListNode node) => node?.Record;
        public List<TreeListNode> GetAllCheckedNodes() => AllNodes(Nodes).Where(n => n.Checked).ToList();
        /// <summary>Every node of the tree, children after their parent.</summary>
        public List<TreeListNode> GetNodeList() => AllNodes(Nodes).ToList();
        public void ExpandAll() => tree.ExpandAll();
        public void CollapseAll() => tree.CollapseAll();
        public void BeginUpdate() => tree.BeginUpdate();
        public void EndUpdate() => tree.EndUpdate();
        public void BeginInit() { }
        public void EndInit() { }
        /// <summary>
        /// BestFitColumns and PopulateColumns do nothing in this stub, whereas DevExpress sizes
        /// columns to their content and creates a column for each field of the data source.
        /// </summary>
        public void BestFitColumns() { }
        public void PopulateColumns() { }
        public void ForceInitialize() => RefreshDataSource();

        static IEnumerable<TreeListNode> AllNodes(IEnumerable<TreeListNode> nodes) => nodes.SelectMany(n => new[] { n }.Concat(AllNodes(n.Nodes)));

        /// <summary>Builds the nodes: rows whose parent key is no row's key are roots.</summary>
        public void RefreshDataSource()
        {
            tree.BeginUpdate();
            tree.Nodes.Clear();
            Nodes.Clear();
            // The Radio check box style gets no boxes at all here, whereas DevExpress draws radio
            // buttons for it.
            tree.CheckBoxes = OptionsView.ShowCheckBoxes || OptionsView.CheckBoxStyle == DefaultNodeCheckBoxStyle.Check;
            var rows = (dataSource == null ? null : ListBindingHelper.GetList(dataSource) as IEnumerable)?.Cast<object>().ToList() ?? new List<object>();
            object Value(object row, string field) => string.IsNullOrEmpty(field) ? null : TypeDescriptor.GetProperties(row).Find(field, true)?.GetValue(row);
            var nodes = rows.Select(r => new TreeListNode(this, r)).ToList();
            var byKey = new Dictionary<object, TreeListNode>();
            foreach (var n in nodes) { var k = Value(n.Record, KeyFieldName); if (k != null && !byKey.ContainsKey(k)) byKey[k] = n; }
            foreach (var n in nodes)
            {
                // RootValue is never read here. A row becomes a root when its parent key is null,
                // matches no row's key, or matches its own key, whereas DevExpress takes RootValue
                // as the parent value that marks root rows.
                var parentKey = Value(n.Record, ParentFieldName);
                if (parentKey != null && byKey.TryGetValue(parentKey, out var parent) && parent != n) parent.Nodes.Add(n);
                else Nodes.Add(n);
            }
            foreach (var n in Nodes) tree.Nodes.Add(n.CreateView());
            tree.EndUpdate();
        }

        internal string TextOf(object record)
        {
            var cols = Columns.Where(c => c.Visible && c.FieldName != "").ToList();
            if (cols.Count == 0) return Convert.ToString(record);
            return string.Join("  ", cols.Select(c => Convert.ToString(TypeDescriptor.GetProperties(record).Find(c.FieldName, true)?.GetValue(record))));
        }

        public event EventHandler FocusedNodeChanged;
        public event EventHandler AfterCheckNode;
    }

    public class TreeListOptionsMenu { public bool EnableColumnMenu { get; set; } = true; public bool EnableFooterMenu { get; set; } = true; public bool EnableNodeMenu { get; set; } = true; }
    public class TreeListOptionsView { public bool ShowFirstLines { get; set; } = true; public bool ShowIndentAsRowStyle { get; set; } public bool ShowIndicator { get; set; } = true; public bool EnableAppearanceEvenRow { get; set; } public bool EnableAppearanceOddRow { get; set; } public DefaultNodeCheckBoxStyle CheckBoxStyle { get; set; } public bool ShowCheckBoxes { get; set; } public bool ShowColumns { get; set; } = true; public bool ShowHorzLines { get; set; } = true; public bool ShowVertLines { get; set; } = true; public bool ShowAutoFilterRow { get; set; } }
    public class TreeListOptionsBehavior { public bool Editable { get; set; } = true; public bool ReadOnly { get; set; } public bool AutoChangeParent { get; set; } = true; public bool PopulateServiceColumns { get; set; } public bool EnableFiltering { get; set; } }
    public class TreeListOptionsFind { public bool AlwaysVisible { get; set; } public bool ShowFindButton { get; set; } = true; public bool ShowCloseButton { get; set; } = true; public FindMode FindMode { get; set; } public int FindDelay { get; set; } = 1000; public bool ExpandNodesOnIncrementalSearch { get; set; } public bool AllowIncrementalSearch { get; set; } public bool AllowFindPanel { get; set; } = true; }
    public class TreeListOptionsFilter { public FilterMode FilterMode { get; set; } }
    public class TreeListOptionsCustomization { public bool CustomizationFormSearchBoxVisible { get; set; } }
    public class TreeListOptionsNavigation { public bool AutoFocusNewNode { get; set; } }
    public class TreeListOptionsDragAndDrop { public bool ExpandNodeOnDrag { get; set; } = true; public DragNodesMode DragNodesMode { get; set; } }
    public class TreeListOptionsSelection { public bool MultiSelect { get; set; } public bool EnableAppearanceFocusedCell { get; set; } = true; }
}

namespace DevExpress.XtraTreeList.Nodes
{
    /// <summary>A node of the tree list: its data record and its child nodes.</summary>
    public class TreeListNode
    {
        internal TreeNode View;
        internal TreeListNode(TreeList treeList, object record) { TreeList = treeList; Record = record; Nodes = new TreeListNodes(treeList, this); }
        public TreeList TreeList { get; }
        internal object Record { get; }
        public TreeListNode ParentNode { get; internal set; }
        public TreeListNodes Nodes { get; }
        public int ImageIndex { get; set; } = -1;
        public int SelectImageIndex { get; set; } = -1;
        TreeListNodes Siblings => ParentNode?.Nodes ?? TreeList.Nodes;
        public TreeListNode PrevNode { get { var i = Siblings.IndexOf(this); return i > 0 ? Siblings[i - 1] : null; } }
        public TreeListNode NextNode { get { var i = Siblings.IndexOf(this); return i >= 0 && i < Siblings.Count - 1 ? Siblings[i + 1] : null; } }
        public bool HasChildren => Nodes.Count > 0;
        public int Level => ParentNode == null ? 0 : ParentNode.Level + 1;
        /// <summary>
        /// Until CreateView has given the node a TreeView node, Checked and Expanded read false and
        /// setting them is lost, whereas a DevExpress node keeps its check and expand state.
        /// </summary>
        public bool Checked { get => View?.Checked ?? false; set { if (View != null) View.Checked = value; } }
        public bool Expanded { get => View?.IsExpanded ?? false; set { if (value) View?.Expand(); else View?.Collapse(); } }
        public object Tag { get; set; }
        public object GetValue(string fieldName) => Record is object[] values ? (TreeList.Columns.FindIndex(c => c.FieldName == fieldName) is int i && i >= 0 && i < values.Length ? values[i] : null) : TypeDescriptor.GetProperties(Record).Find(fieldName, true)?.GetValue(Record);
        public string GetDisplayText(string fieldName) => Convert.ToString(GetValue(fieldName));
        internal TreeNode CreateView()
        {
            // The text and image indexes are copied only when the view is built, so a later change
            // to ImageIndex shows only after RefreshDataSource or EndUnboundLoad rebuilds the
            // views, whereas DevExpress repaints the node.
            View = new TreeNode(Record is object[] values ? string.Join("  ", values) : TreeList.TextOf(Record)) { Tag = this, ImageIndex = ImageIndex, SelectedImageIndex = SelectImageIndex };
            foreach (var n in Nodes) View.Nodes.Add(n.CreateView());
            return View;
        }
    }
}

namespace DevExpress.XtraTreeList.Nodes
{
    /// <summary>The child nodes of a node (or the root nodes); Add(values) adds an unbound node.</summary>
    public class TreeListNodes : List<TreeListNode>
    {
        readonly TreeList treeList;
        readonly TreeListNode parent;
        internal TreeListNodes(TreeList treeList, TreeListNode parent) { this.treeList = treeList; this.parent = parent; }
        public TreeListNode FirstNode => Count > 0 ? this[0] : null;
        public TreeListNode LastNode => Count > 0 ? this[Count - 1] : null;
        public TreeListNode ParentNode => parent;
        public new void Add(TreeListNode node) { node.ParentNode = parent; base.Add(node); }
        public TreeListNode Add(object[] values) { var n = new TreeListNode(treeList, values); Add(n); return n; }
        public TreeListNode Add(object data) => Add(new[] { data });
    }
}

namespace DevExpress.XtraTreeList.Columns
{
    public enum AutoFilterCondition { Default, Like, Equals, Contains, BeginsWith }

    public partial class TreeListColumn
    {
        public string Name { get; set; } = "";
        public string FieldName { get; set; } = "";
        public string Caption { get; set; } = "";
        public bool Visible { get; set; } = true;
        public int VisibleIndex { get; set; }
        public int Width { get; set; } = 75;
        public DevExpress.XtraEditors.Repository.RepositoryItem ColumnEdit { get; set; }
        public TreeListOptionsColumnFilter OptionsFilter { get; } = new TreeListOptionsColumnFilter();
        public TreeListOptionsColumn OptionsColumn { get; } = new TreeListOptionsColumn();
        public FormatInfo Format { get; } = new FormatInfo();
    }

    public partial class TreeListOptionsColumnFilter { public AutoFilterCondition AutoFilterCondition { get; set; } }
    public class TreeListOptionsColumn { public bool AllowEdit { get; set; } = true; public bool ReadOnly { get; set; } public bool AllowSort { get; set; } = true; }

    public class TreeListColumnCollection : List<TreeListColumn>
    {
        public void AddRange(TreeListColumn[] columns) => base.AddRange(columns);
        public TreeListColumn this[string fieldName] => Find(c => c.FieldName == fieldName);
        public TreeListColumn AddField(string fieldName) { var c = new TreeListColumn { FieldName = fieldName, Caption = fieldName }; Add(c); return c; }
    }
}

namespace DevExpress.XtraTreeList.Data { internal class NamespaceMarker { } }
