// Stands in for Infragistics.Win.UltraWinTree (Infragistics' tree) over TreeView: nodes by key,
// check boxes, expanding, and binding to a table (one node per row, child rows from the
// DataSet's relations).
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace Infragistics.Win.UltraWinTree
{
    public enum ViewStyle { Default, Standard, OutlookExpress, Grid, FreeForm }
    public enum NodeStyle { Default, Standard, CheckBox, CheckBoxTriState, OptionButton, Synchronized }
    public enum ExpandAllType { OnlyNodesWithChildren, Always }
    public enum AutoFitColumns { None, ResizeAllColumns, ExtendLastColumn }

    /// <summary>A node: its key, text and child nodes.</summary>
    public class UltraTreeNode : TreeNode
    {
        private TreeNodesCollection nodes;
        public UltraTreeNode() { }
        public UltraTreeNode(string key) : base(key) { Name = key; }
        public UltraTreeNode(string key, string text) : base(text) { Name = key; }

        public string Key { get { return Name; } set { Name = value; } }
        public new TreeNodesCollection Nodes { get { return nodes ?? (nodes = new TreeNodesCollection(base.Nodes)); } }
        public new UltraTreeNode Parent { get { return base.Parent as UltraTreeNode; } }
        public UltraTree Control { get { return TreeView as UltraTree; } }
        public object ListObject { get; internal set; }
        public bool Expanded { get { return IsExpanded; } set { if (value) Expand(); else Collapse(); } }
        public bool Selected { get { return IsSelected; } set { if (value && TreeView != null) TreeView.SelectedNode = this; } }
        /// <summary>
        /// Only two states exist in this stub: Indeterminate is stored as checked and is never read
        /// back, whereas UltraWinTree keeps an indeterminate state for tri-state nodes.
        /// </summary>
        public CheckState CheckedState { get { return Checked ? CheckState.Checked : CheckState.Unchecked; } set { Checked = value != CheckState.Unchecked; } }
        /// <summary>
        /// The type argument is ignored and every descendant is expanded, as TreeView.ExpandAll
        /// does; in UltraWinTree, OnlyNodesWithChildren expands only nodes that have child nodes.
        /// </summary>
        public void ExpandAll(ExpandAllType type) { base.ExpandAll(); }
        public new void ExpandAll() { base.ExpandAll(); }
    }

    /// <summary>The nodes under a tree or node, by index or key.</summary>
    public class TreeNodesCollection : IEnumerable<UltraTreeNode>
    {
        private readonly TreeNodeCollection nodes;
        internal TreeNodesCollection(TreeNodeCollection nodes) { this.nodes = nodes; }
        public int Count { get { return nodes.Count; } }
        public UltraTreeNode this[int index] { get { return (UltraTreeNode)nodes[index]; } }
        public UltraTreeNode this[string key] { get { return (UltraTreeNode)nodes.Find(key, false).FirstOrDefault(); } }
        /// <summary>
        /// A key already in the tree is added again without error in this stub; UltraWinTree
        /// rejects a node whose key is already used in the tree.
        /// </summary>
        public UltraTreeNode Add(string key, string text) { UltraTreeNode node = new UltraTreeNode(key, text); nodes.Add(node); return node; }
        public UltraTreeNode Add(string text) { UltraTreeNode node = new UltraTreeNode(text); nodes.Add(node); return node; }
        public UltraTreeNode Add(UltraTreeNode node) { nodes.Add(node); return node; }
        public void AddRange(UltraTreeNode[] range) { nodes.AddRange(range); }
        public void Remove(UltraTreeNode node) { nodes.Remove(node); }
        public void Clear() { nodes.Clear(); }
        public bool Exists(string key) { return nodes.ContainsKey(key); }
        public IEnumerator<UltraTreeNode> GetEnumerator() { return nodes.Cast<UltraTreeNode>().ToList().GetEnumerator(); }
        IEnumerator IEnumerable.GetEnumerator() { return GetEnumerator(); }
    }

    public class Override
    {
        private readonly UltraTree tree;
        private NodeStyle nodeStyle;
        internal Override(UltraTree tree) { this.tree = tree; }
        public NodeStyle NodeStyle
        {
            get { return nodeStyle; }
            // CheckBoxTriState gives the same two-state TreeView check boxes as CheckBox in this
            // stub; UltraWinTree shows a third, indeterminate state for it.
            set { nodeStyle = value; tree.CheckBoxes = value == NodeStyle.CheckBox || value == NodeStyle.CheckBoxTriState; }
        }
    }

    /// <summary>A column of a bound table as the tree shows it.</summary>
    public class UltraTreeNodeColumn
    {
        internal UltraTreeNodeColumn(DataColumn column) { Key = column.ColumnName; DataType = column.DataType; }
        public string Key { get; }
        public Type DataType { get; }
        public bool Visible { get; set; } = true;
    }

    /// <summary>The columns of one bound table.</summary>
    public class UltraTreeColumnSet
    {
        internal UltraTreeColumnSet(DataTable table) { Key = table.TableName; Columns = table.Columns.Cast<DataColumn>().Select(c => new UltraTreeNodeColumn(c)).ToList(); }
        public string Key { get; }
        public List<UltraTreeNodeColumn> Columns { get; }
    }

    public class ColumnSetGeneratedEventArgs : EventArgs
    {
        public ColumnSetGeneratedEventArgs(UltraTreeColumnSet columnSet) { ColumnSet = columnSet; }
        public UltraTreeColumnSet ColumnSet { get; }
    }

    public delegate void ColumnSetGeneratedEventHandler(object sender, ColumnSetGeneratedEventArgs e);

    public class ColumnSettings
    {
        public DefaultableBoolean AllowSorting { get; set; }
        public AutoFitColumns AutoFitColumns { get; set; }
    }

    /// <summary>The tree over TreeView.</summary>
    public class UltraTree : TreeView, ISupportInitialize
    {
        private TreeNodesCollection nodes;
        private object dataSource;
        private string dataMember = string.Empty;

        public UltraTree() { Override = new Override(this); }

        public event ColumnSetGeneratedEventHandler ColumnSetGenerated;

        public new TreeNodesCollection Nodes { get { return nodes ?? (nodes = new TreeNodesCollection(base.Nodes)); } }
        public Override Override { get; }
        public ColumnSettings ColumnSettings { get; } = new ColumnSettings();
        public ViewStyle ViewStyle { get; set; }
        public Color NodeConnectorColor { get { return LineColor; } set { LineColor = value; } }
        public Color ImageTransparentColor { get; set; }
        public new UltraTreeNode SelectedNode { get { return base.SelectedNode as UltraTreeNode; } set { base.SelectedNode = value; } }

        /// <summary>
        /// As with the node's overload, the type argument is ignored and all nodes are expanded.
        /// </summary>
        public void ExpandAll(ExpandAllType type) { base.ExpandAll(); }

        public object DataSource { get { return dataSource; } set { dataSource = value; Bind(); } }
        public string DataMember { get { return dataMember; } set { dataMember = value ?? string.Empty; Bind(); } }

        /// <summary>Builds a node per row of the bound table, with the rows of its child relations below.</summary>
        private void Bind()
        {
            DataTable table = dataSource as DataTable;
            if (dataSource is DataSet ds) table = string.IsNullOrEmpty(dataMember) ? (ds.Tables.Count > 0 ? ds.Tables[0] : null) : ds.Tables[dataMember];
            if (dataSource is DataView view) table = view.Table;
            base.Nodes.Clear();
            if (table == null) return;
            Dictionary<DataTable, UltraTreeColumnSet> sets = new Dictionary<DataTable, UltraTreeColumnSet>();
            BeginUpdate();
            try
            {
                foreach (DataRow row in table.Rows)
                    if (row.RowState != DataRowState.Deleted) base.Nodes.Add(NodeFor(row, sets));
            }
            finally { EndUpdate(); }
        }

        private UltraTreeNode NodeFor(DataRow row, Dictionary<DataTable, UltraTreeColumnSet> sets)
        {
            UltraTreeColumnSet set;
            if (!sets.TryGetValue(row.Table, out set))
            {
                sets[row.Table] = set = new UltraTreeColumnSet(row.Table);
                ColumnSetGenerated?.Invoke(this, new ColumnSetGeneratedEventArgs(set));
            }
            string text = string.Join("  ", set.Columns.Where(c => c.Visible).Select(c => Convert.ToString(row[c.Key])).Where(s => s.Length > 0));
            UltraTreeNode node = new UltraTreeNode(null, text) { ListObject = row };
            foreach (DataRelation relation in row.Table.ChildRelations)
                foreach (DataRow child in row.GetChildRows(relation))
                    node.Nodes.Add(NodeFor(child, sets));
            return node;
        }

        public void BeginInit() { }
        public void EndInit() { }
    }
}
