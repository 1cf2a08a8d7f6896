// Stands in for DevExpress XtraTreeList: a WinForms TreeView that keeps columns and nodes with values, bound or unbound.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.XtraTreeList.Columns;
using DevExpress.XtraTreeList.Nodes;
using DevExpress.XtraTreeList.ViewInfo;
using DevExpress.XtraTreeList.Printing;

namespace DevExpress.XtraTreeList
{
    public enum FilterConditionEnum { None, Equal, NotEqual, Between, NotBetween, Like, NotLike, Greater, GreaterOrEqual, Less, LessOrEqual, Blanks, NonBlanks }
    public enum TreeListBestFitNodes { Display, Visible, All }
    public enum ShowButtonModeEnum { Default, ShowAlways, ShowForFocusedRow, ShowForFocusedCell, ShowOnlyInEditor }
    public enum ScrollVisibility { Never, Always, Auto }
    public enum DrawFocusRectStyle { None, CellFocus, RowFocus, RowFullFocus }
    public enum HitInfoType { None, Cell, Column, Button, Empty, RowIndicator, Row, ColumnEdge, StateImage, SelectImage }

    /// <summary>A node filter: nodes whose value matches are hidden, or kept when Visible is true.</summary>
    public partial class FilterCondition
    {
        public FilterCondition() { }
        public FilterCondition(FilterConditionEnum condition, TreeListColumn column, object val1, object val2, bool visible)
        { Condition = condition; Column = column; Value1 = val1; Value2 = val2; Visible = visible; }
        public FilterCondition(FilterConditionEnum condition, TreeListColumn column, object val1) : this(condition, column, val1, null, false) { }
        internal TreeList owner;
        bool visible;
        public FilterConditionEnum Condition { get; set; }
        public TreeListColumn Column { get; set; }
        public object Value1 { get; set; }
        public object Value2 { get; set; }
        public bool Visible { get => visible; set { visible = value; owner?.FilterNodes(); } }
        internal bool Matches(TreeListNode node)
        {
            if (Column == null) return false;
            object v = node.GetValue(Column);
            string s = Convert.ToString(v), s1 = Convert.ToString(Value1);
            switch (Condition)
            {
                case FilterConditionEnum.Equal: return Same(v, Value1);
                case FilterConditionEnum.NotEqual: return !Same(v, Value1);
                case FilterConditionEnum.Like: return Like(s, s1);
                case FilterConditionEnum.NotLike: return !Like(s, s1);
                case FilterConditionEnum.Blanks: return v == null || v is DBNull || s == "";
                case FilterConditionEnum.NonBlanks: return !(v == null || v is DBNull || s == "");
                case FilterConditionEnum.Greater: return Compare(v, Value1) > 0;
                case FilterConditionEnum.GreaterOrEqual: return Compare(v, Value1) >= 0;
                case FilterConditionEnum.Less: return Compare(v, Value1) < 0;
                case FilterConditionEnum.LessOrEqual: return Compare(v, Value1) <= 0;
                case FilterConditionEnum.Between: return Compare(v, Value1) >= 0 && Compare(v, Value2) <= 0;
                case FilterConditionEnum.NotBetween: return !(Compare(v, Value1) >= 0 && Compare(v, Value2) <= 0);
            }
            return false;
        }
        static bool Like(string s, string pattern)
        {
            // Only leading and trailing % or * are stripped, and the rest is looked for anywhere
            // in the text, ignoring case. So both "%ab%" and plain "ab" match "xaby", and a
            // wildcard inside, as in "a%b", is taken literally. A DevExpress LIKE match differs: a
            // pattern without wildcards must match the whole text, and inner wildcards stand for
            // any run of characters.
            string p = pattern.Trim('%', '*');
            return s.IndexOf(p, StringComparison.CurrentCultureIgnoreCase) >= 0;
        }
        internal static bool Same(object a, object b)
        {
            if (a == null || a is DBNull) return b == null || b is DBNull;
            if (b == null || b is DBNull) return false;
            if (a.Equals(b)) return true;
            try { return Convert.ToDecimal(a) == Convert.ToDecimal(b); } catch { }
            return Convert.ToString(a) == Convert.ToString(b);
        }
        static int Compare(object a, object b)
        {
            try { return Convert.ToDecimal(a).CompareTo(Convert.ToDecimal(b)); }
            catch { return string.Compare(Convert.ToString(a), Convert.ToString(b), StringComparison.CurrentCulture); }
        }
    }
    public partial class FilterConditionCollection : CollectionBase
    {
        readonly TreeList owner;
        internal FilterConditionCollection(TreeList owner) { this.owner = owner; }
        public FilterCondition this[int index] => (FilterCondition)List[index];
        public int Add(FilterCondition c) { c.owner = owner; int i = List.Add(c); owner.FilterNodes(); return i; }
        public void AddRange(FilterCondition[] items) { foreach (var c in items) Add(c); }
        public void Remove(FilterCondition c) { List.Remove(c); owner.FilterNodes(); }
        protected override void OnClearComplete() => owner.FilterNodes();
    }

    #region events
    public partial class NodeEventArgs : EventArgs
    {
        public NodeEventArgs(TreeListNode node) { Node = node; }
        public TreeListNode Node { get; protected set; }
    }
    public delegate void NodeEventHandler(object sender, NodeEventArgs e);
    public partial class FocusedNodeChangedEventArgs : NodeEventArgs
    {
        public FocusedNodeChangedEventArgs(TreeListNode oldNode, TreeListNode node) : base(node) { OldNode = oldNode; }
        public TreeListNode OldNode { get; }
    }
    public delegate void FocusedNodeChangedEventHandler(object sender, FocusedNodeChangedEventArgs e);
    public partial class CellEventArgs : NodeEventArgs
    {
        public CellEventArgs(TreeListColumn column, TreeListNode node) : base(node) { Column = column; }
        public TreeListColumn Column { get; }
    }
    public partial class CellValueChangedEventArgs : CellEventArgs
    {
        public CellValueChangedEventArgs(TreeListColumn column, TreeListNode node, object value) : base(column, node) { Value = value; }
        public object Value { get; set; }
    }
    public delegate void CellValueChangedEventHandler(object sender, CellValueChangedEventArgs e);
    public partial class CustomColumnDisplayTextEventArgs : EventArgs
    {
        public CustomColumnDisplayTextEventArgs(TreeListNode node, TreeListColumn column, object value, string text) { Node = node; Column = column; Value = value; DisplayText = text; }
        public TreeListNode Node { get; }
        public TreeListColumn Column { get; }
        public object Value { get; }
        public string DisplayText { get; set; }
    }
    public delegate void CustomColumnDisplayTextEventHandler(object sender, CustomColumnDisplayTextEventArgs e);
    public partial class GetCustomNodeCellStyleEventArgs : EventArgs
    {
        public GetCustomNodeCellStyleEventArgs(TreeListColumn column, TreeListNode node, AppearanceObject appearance) { Column = column; Node = node; Appearance = appearance; }
        public TreeListColumn Column { get; }
        public TreeListNode Node { get; }
        public AppearanceObject Appearance { get; }
    }
    public delegate void GetCustomNodeCellStyleEventHandler(object sender, GetCustomNodeCellStyleEventArgs e);
    public partial class CustomDrawNodeCellEventArgs : EventArgs
    {
        public CustomDrawNodeCellEventArgs(TreeListNode node, TreeListColumn column, string text, AppearanceObject appearance, Graphics g, Rectangle bounds)
        { Node = node; Column = column; CellText = text; Appearance = appearance; Graphics = g; Bounds = bounds; }
        public TreeListNode Node { get; }
        public TreeListColumn Column { get; }
        public string CellText { get; set; }
        public object CellValue => Node?.GetValue(Column);
        public AppearanceObject Appearance { get; }
        public Graphics Graphics { get; }
        public Rectangle Bounds { get; }
        public DevExpress.Utils.Drawing.GraphicsCache Cache => new DevExpress.Utils.Drawing.GraphicsCache(Graphics);
        public bool Handled { get; set; }
        public bool Focused { get; set; }
        public bool Selected { get; set; }
    }
    public delegate void CustomDrawNodeCellEventHandler(object sender, CustomDrawNodeCellEventArgs e);
    public partial class GetNodeDisplayValueEventArgs : CellEventArgs
    {
        public GetNodeDisplayValueEventArgs(TreeListColumn column, TreeListNode node) : base(column, node) { }
        public object Value { get; set; }
    }
    public delegate void GetNodeDisplayValueEventHandler(object sender, GetNodeDisplayValueEventArgs e);
    public partial class GetStateImageEventArgs : NodeEventArgs
    {
        public GetStateImageEventArgs(TreeListNode node) : base(node) { }
        public int NodeImageIndex { get; set; } = -1;
    }
    public delegate void GetStateImageEventHandler(object sender, GetStateImageEventArgs e);
    public partial class CalcNodeHeightEventArgs : NodeEventArgs
    {
        public CalcNodeHeightEventArgs(TreeListNode node, int height) : base(node) { NodeHeight = height; }
        public int NodeHeight { get; set; }
    }
    public delegate void CalcNodeHeightEventHandler(object sender, CalcNodeHeightEventArgs e);
    public partial class AfterDragNodeEventArgs : NodeEventArgs
    {
        public AfterDragNodeEventArgs(TreeListNode node, TreeListNode oldParent, int oldIndex) : base(node) { OldParent = oldParent; OldIndex = oldIndex; }
        public TreeListNode OldParent { get; }
        public int OldIndex { get; }
    }
    public delegate void AfterDragNodeEventHandler(object sender, AfterDragNodeEventArgs e);
    public partial class PopupMenuShowingEventArgs : EventArgs
    {
        public PopupMenuShowingEventArgs(Point point) { Point = point; }
        public Point Point { get; }
        public bool Allow { get; set; } = true;
        public object Menu { get; set; }
    }
    public delegate void PopupMenuShowingEventHandler(object sender, PopupMenuShowingEventArgs e);
    public partial class FocusedColumnChangedEventArgs : EventArgs
    {
        public FocusedColumnChangedEventArgs(TreeListColumn column, TreeListColumn oldColumn) { Column = column; OldColumn = oldColumn; }
        public TreeListColumn Column { get; }
        public TreeListColumn OldColumn { get; }
    }
    public delegate void FocusedColumnChangedEventHandler(object sender, FocusedColumnChangedEventArgs e);
    #endregion

    public partial class TreeListHitInfo
    {
        public HitInfoType HitInfoType { get; internal set; }
        public TreeListNode Node { get; internal set; }
        public TreeListColumn Column { get; internal set; }
        public bool InRow => Node != null;
        public bool InRowCell => Node != null && HitInfoType == HitInfoType.Cell;
    }

    #region options and appearances
    public partial class TreeListAppearanceCollection
    {
        public AppearanceObject HeaderPanel { get; } = new AppearanceObject();
        public AppearanceObject Row { get; } = new AppearanceObject();
        public AppearanceObject SelectedRow { get; } = new AppearanceObject();
        public AppearanceObject FocusedRow { get; } = new AppearanceObject();
        public AppearanceObject FocusedCell { get; } = new AppearanceObject();
        public AppearanceObject FooterPanel { get; } = new AppearanceObject();
        public AppearanceObject GroupFooter { get; } = new AppearanceObject();
        public AppearanceObject GroupButton { get; } = new AppearanceObject();
        public AppearanceObject HorzLine { get; } = new AppearanceObject();
        public AppearanceObject VertLine { get; } = new AppearanceObject();
        public AppearanceObject EvenRow { get; } = new AppearanceObject();
        public AppearanceObject OddRow { get; } = new AppearanceObject();
        public AppearanceObject HideSelectionRow { get; } = new AppearanceObject();
        public AppearanceObject Preview { get; } = new AppearanceObject();
        public AppearanceObject Empty { get; } = new AppearanceObject();
        public AppearanceObject TreeLine { get; } = new AppearanceObject();
        public AppearanceObject BandPanel { get; } = new AppearanceObject();
        public AppearanceObject Caption { get; } = new AppearanceObject();
        public AppearanceObject FixedLine { get; } = new AppearanceObject();
        public AppearanceObject Lines { get; } = new AppearanceObject();
    }
    public partial class TreeListOptionsBehavior
    {
        public bool Editable { get; set; } = true;
        public bool PopulateServiceColumns { get; set; }
        public bool AllowExpandOnDblClick { get; set; } = true;
        public bool AutoNodeHeight { get; set; } = true;
        public bool DragNodes { get; set; }
        public bool AllowIncrementalSearch { get; set; }
        public bool AutoMoveRowFocus { get; set; }
        public bool EnableFiltering { get; set; }
        public bool ReadOnly { get; set; }
    }
    public partial class TreeListOptionsSelection
    {
        public bool EnableAppearanceFocusedCell { get; set; } = true;
        public bool EnableAppearanceFocusedRow { get; set; } = true;
        public bool MultiSelect { get; set; }
        public bool SelectNodesOnRightClick { get; set; }
    }
    public partial class TreeListOptionsNavigation
    {
        public bool AutoFocusNewNode { get; set; }
        public bool AutoMoveRowFocus { get; set; }
        public bool EnterMovesNextColumn { get; set; }
    }
    public partial class TreeListOptionsFind
    {
        public bool AllowIncrementalSearch { get; set; }
        public bool ExpandNodesOnIncrementalSearch { get; set; }
    }
    public partial class TreeListOptionsPrint
    {
        public bool PrintTree { get; set; } = true;
        public bool PrintImages { get; set; } = true;
        public bool PrintCheckBoxes { get; set; } = true;
        public bool PrintAllNodes { get; set; }
        public bool PrintTreeButtons { get; set; } = true;
        public bool PrintReportFooter { get; set; } = true;
        public bool PrintPageHeader { get; set; } = true;
        public bool PrintFilledTreeIndent { get; set; }
        public bool PrintHorzLines { get; set; } = true;
        public bool PrintVertLines { get; set; } = true;
        public bool PrintPreview { get; set; }
        public bool AutoWidth { get; set; } = true;
        public bool UsePrintStyles { get; set; }
        public bool ShowPrintExportProgress { get; set; }
    }
    public partial class TreeListOptionsCustomization
    {
        public bool AllowColumnMoving { get; set; } = true;
        public bool AllowColumnResizing { get; set; } = true;
        public bool AllowFilter { get; set; } = true;
        public bool AllowSort { get; set; } = true;
        public bool AllowBandMoving { get; set; } = true;
        public bool AllowBandResizing { get; set; } = true;
    }
    public partial class TreeListOptionsMenu
    {
        public bool EnableColumnMenu { get; set; } = true;
        public bool EnableFooterMenu { get; set; } = true;
    }
    #endregion

    /// <summary>The selected nodes (in single select, the focused node).</summary>
    public partial class TreeListMultiSelection : IEnumerable<TreeListNode>
    {
        readonly TreeList tree;
        internal readonly List<TreeListNode> list = new List<TreeListNode>();
        internal TreeListMultiSelection(TreeList tree) { this.tree = tree; }
        public int Count => list.Count;
        public TreeListNode this[int index] => list[index];
        public void Add(TreeListNode node) { if (node != null && !list.Contains(node)) { if (!tree.OptionsSelection.MultiSelect) list.Clear(); list.Add(node); } }
        public void Add(IEnumerable nodes) { foreach (TreeListNode n in nodes) Add(n); }
        public void Remove(TreeListNode node) => list.Remove(node);
        public void Clear() => list.Clear();
        public void Set(TreeListNode node) { list.Clear(); if (node != null) list.Add(node); }
        public bool Contains(TreeListNode node) => list.Contains(node);
        public int IndexOf(TreeListNode node) => list.IndexOf(node);
        public IEnumerator<TreeListNode> GetEnumerator() => list.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => list.GetEnumerator();
    }

    /// <summary>
    /// A tree of nodes with column values. Bound: DataSource rows become nodes, linked by KeyFieldName and ParentFieldName,
    /// and node values read and write the rows. Unbound: nodes are appended with their values. Shown as a TreeView whose
    /// node texts are the visible columns' display texts.
    /// </summary>
    public partial class TreeList : TreeView, ISupportInitialize, DevExpress.XtraPrinting.IPlainTextPrintable
    {
        object dataSource;
        IBindingList boundList;
        int lockCount, unboundLoad, nextId;
        bool syncing, loadingData;
        TreeListNode focusedNode;
        TreeListColumn focusedColumn;
        TreeListOptionsView optionsView;
        TreeListViewInfo viewInfo;
        /// <summary>Read by callers through reflection, as DevExpress keeps it.</summary>
        readonly Scrolling.ScrollInfo scrollInfo;

        public TreeList()
        {
            Columns = new TreeListColumnCollection(this);
            Bands = new TreeListBandCollection(this);
            Nodes = new TreeListNodes(this, null);
            Selection = new TreeListMultiSelection(this);
            FilterConditions = new FilterConditionCollection(this);
            HideSelection = false;
            FullRowSelect = true;
            scrollInfo = new Scrolling.ScrollInfo(this);
        }

        #region properties
        public TreeListColumnCollection Columns { get; }
        public TreeListBandCollection Bands { get; }
        public new TreeListNodes Nodes { get; }
        public TreeListMultiSelection Selection { get; }
        public FilterConditionCollection FilterConditions { get; }
        public StyleFormatConditions.StyleFormatConditionCollection FormatConditions { get; } = new StyleFormatConditions.StyleFormatConditionCollection();
        public StyleFormatConditions.TreeListFormatRuleCollection FormatRules { get; } = new StyleFormatConditions.TreeListFormatRuleCollection();
        public DevExpress.XtraEditors.Repository.RepositoryItemCollection RepositoryItems { get; } = new DevExpress.XtraEditors.Repository.RepositoryItemCollection();
        public TreeListAppearanceCollection Appearance { get; } = new TreeListAppearanceCollection();
        public TreeListAppearanceCollection AppearancePrint { get; } = new TreeListAppearanceCollection();
        public TreeListOptionsBehavior OptionsBehavior { get; } = new TreeListOptionsBehavior();
        public TreeListOptionsSelection OptionsSelection { get; } = new TreeListOptionsSelection();
        public TreeListOptionsNavigation OptionsNavigation { get; } = new TreeListOptionsNavigation();
        public TreeListOptionsFind OptionsFind { get; } = new TreeListOptionsFind();
        public TreeListOptionsPrint OptionsPrint { get; } = new TreeListOptionsPrint();
        public TreeListOptionsCustomization OptionsCustomization { get; } = new TreeListOptionsCustomization();
        public TreeListOptionsMenu OptionsMenu { get; } = new TreeListOptionsMenu();
        public TreeListOptionsView OptionsView => optionsView ?? (optionsView = CreateOptionsView());
        protected virtual TreeListOptionsView CreateOptionsView() => new TreeListOptionsView(this);
        public TreeListViewInfo ViewInfo => viewInfo ?? (viewInfo = CreateViewInfo());
        protected virtual TreeListViewInfo CreateViewInfo() => new TreeListViewInfo(this);
        protected virtual TreeListPrinter CreatePrinter() => new TreeListPrinter(this);
        public ToolTipController ToolTipController { get; set; }
        public int TreeLevelWidth { get; set; } = 18;
        public int ColumnPanelRowHeight { get; set; } = -1;
        public int RowHeight { get; set; } = -1;
        public ScrollVisibility HorzScrollVisibility { get; set; }
        public ShowButtonModeEnum ShowButtonMode { get; set; }
        public int TopVisibleNodeIndex
        {
            get => base.TopNode?.Tag is TreeListNode n ? GetVisibleIndexByNode(n) : 0;
            set { var v = GetNodeByVisibleIndex(value)?.view; if (v != null) base.TopNode = v; }
        }
        public ScrollVisibility VertScrollVisibility { get; set; }
        public object RootValue { get; set; } = 0;
        public string KeyFieldName { get; set; } = "ID";
        public string ParentFieldName { get; set; } = "ParentID";
        public string DataMember { get; set; } = "";
        public List<TreeListColumn> VisibleColumns => Columns.Visible.ToList();
        /// <summary>
        /// Always null, since there is no in-place editor here, while DevExpress returns the open
        /// cell editor during editing.
        /// </summary>
        public DevExpress.XtraEditors.BaseEdit ActiveEditor => null;

        public object DataSource
        {
            get => dataSource;
            set
            {
                if (boundList != null) boundList.ListChanged -= OnListChanged;
                dataSource = value;
                boundList = List(value) as IBindingList;
                if (boundList != null) boundList.ListChanged += OnListChanged;
                RefreshDataSource();
            }
        }

        public TreeListNode FocusedNode
        {
            get => focusedNode;
            set
            {
                if (focusedNode == value) return;
                var old = focusedNode;
                focusedNode = value;
                if (!OptionsSelection.MultiSelect || !Selection.Contains(value)) Selection.Set(value);
                if (value != null) { for (var p = value.ParentNode; p != null; p = p.ParentNode) p.Expanded = true; }
                if (!syncing) { syncing = true; try { base.SelectedNode = value?.view; } finally { syncing = false; } }
                FocusedNodeChanged?.Invoke(this, new FocusedNodeChangedEventArgs(old, value));
            }
        }
        public TreeListColumn FocusedColumn
        {
            get => focusedColumn ?? Columns.Visible.FirstOrDefault();
            set { var old = focusedColumn; focusedColumn = value; if (old != value) FocusedColumnChanged?.Invoke(this, new FocusedColumnChangedEventArgs(value, old)); }
        }
        public object FocusedValue { get => FocusedNode?.GetValue(FocusedColumn); set => FocusedNode?.SetValue(FocusedColumn, value); }
        #endregion

        #region events
        public event FocusedNodeChangedEventHandler FocusedNodeChanged;
        public event FocusedColumnChangedEventHandler FocusedColumnChanged;
        public event NodeEventHandler AfterCheckNode;
        public new event NodeEventHandler AfterExpand, AfterCollapse;
        public event CellValueChangedEventHandler CellValueChanged, CellValueChanging;
        public event CustomColumnDisplayTextEventHandler CustomColumnDisplayText;
        public event GetCustomNodeCellStyleEventHandler NodeCellStyle;
        /// <summary>
        /// CustomDrawNodeCell, GetStateImage, CalcNodeHeight, AfterDragNode and ValidatingEditor
        /// are declared but never raised here. DevExpress raises them while drawing cells, getting
        /// state images, sizing rows, dragging nodes and validating edits.
        /// </summary>
        public event CustomDrawNodeCellEventHandler CustomDrawNodeCell;
        public event GetStateImageEventHandler GetStateImage;
        public event GetNodeDisplayValueEventHandler GetNodeDisplayValue;
        public event CalcNodeHeightEventHandler CalcNodeHeight;
        public event AfterDragNodeEventHandler AfterDragNode;
        public event PopupMenuShowingEventHandler PopupMenuShowing;
        public event CancelEventHandler ShowingEditor;
        public event DevExpress.XtraEditors.Controls.BaseContainerValidateEditorEventHandler ValidatingEditor;
        #endregion

        #region data
        static IList List(object source)
        {
            switch (source)
            {
                case null: return null;
                case DataTable t: return t.DefaultView;
                case DataSet ds: return ds.Tables.Count > 0 ? ds.Tables[0].DefaultView : null;
                case IListSource ls: return ls.GetList();
                case IList l: return l;
                case IEnumerable e: return e.Cast<object>().ToList();
            }
            return null;
        }

        internal static object ReadField(object record, string field)
        {
            if (record == null || string.IsNullOrEmpty(field)) return null;
            switch (record)
            {
                case DataRowView rv: return rv.Row.Table.Columns.Contains(field) ? rv[field] : null;
                case DataRow r: return r.RowState != DataRowState.Deleted && r.Table.Columns.Contains(field) ? r[field] : null;
            }
            var p = TypeDescriptor.GetProperties(record).Find(field, true);
            return p?.GetValue(record);
        }
        internal static bool WriteField(object record, string field, object value)
        {
            switch (record)
            {
                case DataRowView rv when rv.Row.Table.Columns.Contains(field): rv.Row[field] = value ?? DBNull.Value; return true;
                case DataRow r when r.Table.Columns.Contains(field): r[field] = value ?? DBNull.Value; return true;
                case null: return false;
            }
            var p = TypeDescriptor.GetProperties(record).Find(field, true);
            if (p == null || p.IsReadOnly) return false;
            p.SetValue(record, value); return true;
        }

        /// <summary>Builds the nodes again from the data source, keeping the focused and expanded keys.</summary>
        public void RefreshDataSource()
        {
            var list = List(dataSource);
            if (list == null) { if (dataSource == null) return; }
            object focusKey = focusedNode == null ? null : ReadField(focusedNode.record, KeyFieldName);
            var expanded = new HashSet<string>(Walk(Nodes).Where(n => n.Expanded).Select(n => Convert.ToString(ReadField(n.record, KeyFieldName))));
            loadingData = true;
            try
            {
                Nodes.Clear();
                if (Columns.Count == 0 && list != null) PopulateColumns();
                var byKey = new Dictionary<string, TreeListNode>();
                var made = new List<TreeListNode>();
                foreach (var rec in list ?? new object[0])
                {
                    var n = new TreeListNode(this, rec);
                    made.Add(n);
                    var key = Convert.ToString(ReadField(rec, KeyFieldName));
                    if (key != "" && !byKey.ContainsKey(key)) byKey[key] = n;
                }
                foreach (var n in made)
                {
                    var pk = ReadField(n.record, ParentFieldName);
                    var parent = pk == null || pk is DBNull ? null : byKey.TryGetValue(Convert.ToString(pk), out var p) && p != n ? p : null;
                    for (var a = parent; a != null; a = a.ParentNode) if (a == n) { parent = null; break; }
                    (parent?.Nodes ?? Nodes).AddNode(n);
                }
                foreach (var n in Walk(Nodes)) if (expanded.Contains(Convert.ToString(ReadField(n.record, KeyFieldName)))) n.expanded = true;
            }
            finally { loadingData = false; }
            var f = focusKey == null ? null : FindNodeByKeyID(focusKey);
            focusedNode = null;
            ApplyFilter();
            RebuildView();
            FocusedNode = f ?? Nodes.FirstNode;
        }
        void OnListChanged(object sender, ListChangedEventArgs e)
        {
            if (loadingData) return;
            if (e.ListChangedType == ListChangedType.ItemChanged && e.NewIndex >= 0 && e.NewIndex < boundList.Count)
            {
                var rec = boundList[e.NewIndex];
                var n = Walk(Nodes).FirstOrDefault(x => Equals(x.record, rec));
                if (n != null && (e.PropertyDescriptor == null || e.PropertyDescriptor.Name != ParentFieldName)) { n.UpdateView(); return; }
            }
            // Rows that are added, removed or re-parented while BeginUpdate is in effect are not
            // applied, and EndUpdate only reapplies the filter and rebuilds the view. The nodes
            // follow such changes only after the next RefreshDataSource, unlike DevExpress, where
            // BeginUpdate only holds back repainting.
            if (lockCount == 0) RefreshDataSource();
        }
        public void PopulateColumns()
        {
            var list = List(dataSource);
            PropertyDescriptorCollection props = list is ITypedList tl ? tl.GetItemProperties(null) : list != null && list.Count > 0 ? TypeDescriptor.GetProperties(list[0]) : null;
            if (props == null) return;
            foreach (PropertyDescriptor p in props)
            {
                if (!OptionsBehavior.PopulateServiceColumns && (p.Name == KeyFieldName || p.Name == ParentFieldName)) continue;
                if (Columns[p.Name] != null) continue;
                var c = Columns.Add(); c.FieldName = p.Name; c.Caption = p.DisplayName; c.Visible = true;
            }
        }
        public object GetDataRecordByNode(TreeListNode node) => node?.record;
        public DataRow GetDataRow(int nodeID) => GetDataRow(FindNodeByID(nodeID));
        public DataRow GetDataRow(TreeListNode node) => node?.record is DataRowView rv ? rv.Row : node?.record as DataRow;
        #endregion

        #region nodes
        internal int NewId() => nextId++;
        internal static IEnumerable<TreeListNode> Walk(TreeListNodes nodes)
        {
            foreach (TreeListNode n in nodes.ToList())
            {
                yield return n;
                foreach (var c in Walk(n.Nodes)) yield return c;
            }
        }
        public TreeListNode AppendNode(object nodeData, TreeListNode parentNode) => AppendNode(nodeData, parentNode, null);
        public TreeListNode AppendNode(object nodeData, TreeListNode parentNode, CheckState checkState) { var n = AppendNode(nodeData, parentNode, null); n.CheckState = checkState; return n; }
        public TreeListNode AppendNode(object nodeData, TreeListNode parentNode, object tag)
        {
            var n = new TreeListNode(this, null) { Tag = tag };
            if (nodeData is DataRow dr) { foreach (TreeListColumn c in Columns) if (dr.Table.Columns.Contains(c.FieldName)) n.values[c] = dr[c.FieldName]; }
            else if (nodeData is object[] arr) { for (int i = 0; i < arr.Length && i < Columns.Count; i++) n.values[Columns[i]] = arr[i]; }
            else if (nodeData != null && Columns.Count > 0) n.values[Columns[0]] = nodeData;
            (parentNode?.Nodes ?? Nodes).AddNode(n);
            if (OptionsNavigation.AutoFocusNewNode && unboundLoad == 0) FocusedNode = n;
            return n;
        }
        public void BeginUnboundLoad() { unboundLoad++; BeginUpdate(); }
        public void EndUnboundLoad() { if (unboundLoad > 0) unboundLoad--; EndUpdate(); }
        public new void BeginUpdate() { lockCount++; }
        public new void EndUpdate()
        {
            if (lockCount > 0) lockCount--;
            if (lockCount == 0) { ApplyFilter(); RebuildView(); if (focusedNode != null && focusedNode.TreeList != this) FocusedNode = null; }
        }
        public void ClearNodes() { Nodes.Clear(); Selection.list.Clear(); FocusedNode = null; }
        public void DeleteNode(TreeListNode node)
        {
            if (node == null) return;
            if (node.record is DataRowView rv) { rv.Row.Delete(); return; }
            if (node.record is DataRow r) { r.Delete(); return; }
            // A node whose record is neither a DataRow nor a DataRowView is only taken out of the
            // tree. If it is bound, its record stays in the source and comes back at the next
            // RefreshDataSource, unlike DevExpress, whose DeleteNode removes the bound record from
            // the data source.
            var owner = node.owner;
            bool wasFocused = focusedNode != null && (focusedNode == node || focusedNode.HasAsParent(node));
            owner?.RemoveNode(node);
            Selection.list.Remove(node);
            if (wasFocused) FocusedNode = owner?.ParentNode ?? Nodes.FirstNode;
        }
        public void DeleteSelectedNodes() { foreach (var n in Selection.ToList()) DeleteNode(n); }
        public bool MoveNode(TreeListNode sourceNode, TreeListNode destinationNode) => MoveNode(sourceNode, destinationNode, false);
        public bool MoveNode(TreeListNode sourceNode, TreeListNode destinationNode, bool modifySource)
        {
            if (sourceNode == null || sourceNode == destinationNode || (destinationNode != null && destinationNode.HasAsParent(sourceNode))) return false;
            if (sourceNode.record != null)
            {
                WriteField(sourceNode.record, ParentFieldName, destinationNode == null ? RootValue : ReadField(destinationNode.record, KeyFieldName));
                return true;
            }
            sourceNode.owner.RemoveNode(sourceNode);
            (destinationNode?.Nodes ?? Nodes).AddNode(sourceNode);
            return true;
        }
        public void SetNodeIndex(TreeListNode node, int index) { var o = node?.owner; if (o == null) return; o.RemoveNode(node); o.InsertNode(Math.Max(0, Math.Min(index, o.Count)), node); }
        public int GetNodeIndex(TreeListNode node) => node?.owner?.IndexOf(node) ?? -1;
        public int GetVisibleIndexByNode(TreeListNode node) => VisibleNodes().ToList().IndexOf(node);
        public TreeListNode GetNodeByVisibleIndex(int index) { var v = VisibleNodes().ToList(); return index >= 0 && index < v.Count ? v[index] : null; }
        internal int VisibleRowCount => VisibleNodes().Count();
        IEnumerable<TreeListNode> VisibleNodes() => Walk(Nodes).Where(n => n.Visible && (n.ParentNode == null || n.ParentNode.IsShown()));
        public TreeListNode FindNodeByID(int nodeID) => Walk(Nodes).FirstOrDefault(n => n.Id == nodeID);
        public TreeListNode FindNodeByKeyID(object keyID) => Walk(Nodes).FirstOrDefault(n => FilterCondition.Same(n.record != null ? ReadField(n.record, KeyFieldName) : n.GetValue(KeyFieldName), keyID));
        public TreeListNode FindNodeByFieldValue(string fieldName, object cellValue) => Walk(Nodes).FirstOrDefault(n => FilterCondition.Same(n.GetValue(fieldName), cellValue));
        public TreeListNode FindNode(Predicate<TreeListNode> match) => Walk(Nodes).FirstOrDefault(n => match(n));
        public List<TreeListNode> GetAllCheckedNodes() => Walk(Nodes).Where(n => n.Checked).ToList();
        public void CheckAll() { foreach (var n in Walk(Nodes)) n.Checked = true; }
        public new void ExpandAll() { foreach (var n in Walk(Nodes)) n.expanded = true; RebuildView(); }
        public new void CollapseAll() { foreach (var n in Walk(Nodes)) n.expanded = false; RebuildView(); }
        public void MoveFirst() => FocusedNode = VisibleNodes().FirstOrDefault();
        public void MoveNext() { int i = GetVisibleIndexByNode(FocusedNode); var n = GetNodeByVisibleIndex(i + 1); if (n != null) FocusedNode = n; }
        public void SetFocusedNode(TreeListNode node) => FocusedNode = node;
        public void SelectAll() { foreach (var n in VisibleNodes()) Selection.Add(n); }
        public object GetFocusedRowCellValue(object column) => FocusedNode?.GetValue(column);
        public void SetFocusedRowCellValue(object column, object value) => FocusedNode?.SetValue(column, value);
        public object GetRowCellValue(TreeListNode node, object column) => node?.GetValue(column);
        public void SetRowCellValue(TreeListNode node, object column, object value) => node?.SetValue(column, value);
        public string GetRowCellDisplayText(TreeListNode node, object column) => node?.GetDisplayText(column) ?? "";

        internal void RaiseValueChanged(TreeListNode node, TreeListColumn column, object value)
        {
            CellValueChanged?.Invoke(this, new CellValueChangedEventArgs(column, node, value));
        }
        internal string DisplayText(TreeListNode node, TreeListColumn column)
        {
            object v = node.GetValue(column);
            if (GetNodeDisplayValue != null)
            {
                var d = new GetNodeDisplayValueEventArgs(column, node) { Value = v };
                GetNodeDisplayValue(this, d);
                v = d.Value;
            }
            string text = column?.ColumnEdit is DevExpress.XtraEditors.Repository.RepositoryItem ri && !(v == null || v is DBNull) ? ri.DisplayFormat.GetDisplayText(v) : column?.Format.GetDisplayText(v) ?? Convert.ToString(v);
            if (CustomColumnDisplayText != null)
            {
                var e = new CustomColumnDisplayTextEventArgs(node, column, v, text);
                CustomColumnDisplayText(this, e);
                text = e.DisplayText;
            }
            return text ?? "";
        }
        #endregion

        #region filter and view
        /// <summary>Hides nodes matching an active filter condition (one with Visible false), unless a Visible one keeps them.</summary>
        public void FilterNodes() { ApplyFilter(); RebuildView(); }
        void ApplyFilter()
        {
            var conds = FilterConditions.Cast<FilterCondition>().ToList();
            foreach (var n in Walk(Nodes))
            {
                if (conds.Count == 0 && !n.filtered) continue;
                n.filtered = conds.Any(c => !c.Visible && c.Matches(n)) && !conds.Any(c => c.Visible && c.Matches(n));
            }
        }
        internal void RebuildView()
        {
            if (lockCount > 0 || loadingData) return;
            syncing = true;
            try
            {
                base.BeginUpdate();
                base.CheckBoxes = OptionsView.ShowCheckBoxes;
                base.Nodes.Clear();
                foreach (var n in Walk(Nodes)) n.view = null;
                AddViews(base.Nodes, Nodes);
                base.SelectedNode = focusedNode?.view;
                base.EndUpdate();
            }
            finally { syncing = false; }
        }
        /// <summary>Puts a node just added to its owner into the view, before the next shown sibling.</summary>
        internal void ShowNode(TreeListNodes owner, TreeListNode n)
        {
            if (!n.Visible) return;
            var target = owner.ParentNode == null ? base.Nodes : owner.ParentNode.view.Nodes;
            int index = owner.TakeWhile(x => x != n).Count(x => x.view != null);
            syncing = true;
            try
            {
                var v = new TreeNode { Tag = n };
                n.view = v;
                n.UpdateView();
                AddViews(v.Nodes, n.Nodes);
                target.Insert(Math.Min(index, target.Count), v);
                if (n.expanded) v.Expand();
            }
            finally { syncing = false; }
        }
        internal void AddViews(TreeNodeCollection target, TreeListNodes nodes)
        {
            foreach (TreeListNode n in nodes)
            {
                if (!n.Visible) continue;
                var v = new TreeNode { Tag = n };
                n.view = v;
                n.UpdateView();
                AddViews(v.Nodes, n.Nodes);
                target.Add(v);
                if (n.expanded) v.Expand();
            }
        }
        internal void StyleView(TreeListNode n, TreeNode v)
        {
            var cols = Columns.Visible.ToList();
            // Each node is one TreeView label holding the visible columns' display texts joined by
            // CellSeparator, where DevExpress draws a grid with one cell per column.
            v.Text = string.Join(CellSeparator, ViewInfo.CalcRow(n).Cells.Select(c => DisplayText(n, c.Column)));
            v.Checked = n.Checked;
            if (NodeCellStyle != null && cols.Count > 0)
            {
                var a = new AppearanceObject();
                // NodeCellStyle is raised once per node, for the first visible column only, and
                // its colors and font go to the whole label. DevExpress raises it for every cell
                // and styles just that cell.
                NodeCellStyle(this, new GetCustomNodeCellStyleEventArgs(cols[0], n, a));
                if (a.ForeColor != Color.Empty) v.ForeColor = a.ForeColor;
                if (a.BackColor != Color.Empty) v.BackColor = a.BackColor;
                if (a.Font != null) v.NodeFont = a.Font;
            }
        }
        public override void Refresh() { ApplyFilter(); RebuildView(); base.Refresh(); }
        public void LayoutChanged() => RebuildView();
        /// <summary>
        /// ForceInitialize, CloseEditor, HideEditor and EndCurrentEdit do nothing here. In
        /// DevExpress, CloseEditor and EndCurrentEdit save the open editor's value and HideEditor
        /// closes it, discarding the change.
        /// </summary>
        public void ForceInitialize() { }
        public void CloseEditor() { }
        /// <summary>
        /// ShowEditor only raises ShowingEditor and opens nothing, where DevExpress opens an
        /// in-place editor for the focused cell unless the handler cancels.
        /// </summary>
        public void ShowEditor() { var c = new CancelEventArgs(); ShowingEditor?.Invoke(this, c); }
        public void HideEditor() { }
        public void EndCurrentEdit() { }
        public void BeginInit() { }
        public void EndInit() { RebuildView(); }
        /// <summary>
        /// Every XLSX, XLS and HTML export writes the same tab-separated text through Export, and
        /// any options argument is ignored; DevExpress writes a file in the named format.
        /// </summary>
        public void ExportToXlsx(string filePath) => Export(filePath);
        public void ExportToXlsx(string filePath, object options) => Export(filePath);
        public void ExportToXls(string filePath) => Export(filePath);
        public void ExportToXls(string filePath, object options) => Export(filePath);
        public void ExportToHtml(string filePath) => Export(filePath);
        /// <summary>The same lines as a PDF table.</summary>
        public void ExportToPdf(string filePath)
        {
            Export(filePath);
            using (var pdf = new StandInPdf.PdfPages(Columns.Visible.Count() > 8)) { pdf.Table(System.IO.File.ReadAllLines(filePath).Select(l => l.Split('\t')).ToList(), true); pdf.Save(filePath); }
        }
        /// <summary>Writes the visible columns and nodes as tab separated text, indented by level.</summary>
        void Export(string filePath)
        {
            var cols = Columns.Visible.ToList();
            var lines = new List<string> { string.Join("\t", cols.Select(c => c.GetCaption())) };
            foreach (var n in VisibleNodes()) lines.Add(new string(' ', 2 * n.Level) + string.Join("\t", cols.Select(c => DisplayText(n, c))));
            System.IO.File.WriteAllLines(filePath, lines);
        }
        /// <summary>A printing link prints the tree through its printer: one line per node.</summary>
        string DevExpress.XtraPrinting.IPlainTextPrintable.GetPrintText() => CreatePrinter().Print();
        string DevExpress.XtraPrinting.IPlainTextPrintable.GetHtmlTable()
        {
            var enc = (Func<string, string>)System.Net.WebUtility.HtmlEncode;
            var cols = Columns.Visible.ToList();
            var sb = new System.Text.StringBuilder("<table border=\"1\"><tr>");
            foreach (var c in cols) sb.Append("<th>").Append(enc(c.GetCaption())).Append("</th>");
            sb.Append("</tr>");
            foreach (var n in VisibleNodes())
            {
                sb.Append("<tr>");
                foreach (var c in cols) sb.Append("<td>").Append(c == cols[0] ? new string('\u00a0', 2 * n.Level) : "").Append(enc(DisplayText(n, c))).Append("</td>");
                sb.Append("</tr>");
            }
            return sb.Append("</table>").ToString();
        }

        public TreeListHitInfo CalcHitInfo(Point point)
        {
            var hit = new TreeListHitInfo();
            var v = GetNodeAt(point);
            // The hit column is always FocusedColumn, and any point on a node label counts as a
            // cell. DevExpress reports the column, button or other element actually under the
            // point.
            if (v?.Tag is TreeListNode n) { hit.Node = n; hit.HitInfoType = HitInfoType.Cell; hit.Column = FocusedColumn; }
            else hit.HitInfoType = HitInfoType.Empty;
            return hit;
        }

        protected override void OnAfterSelect(TreeViewEventArgs e)
        {
            base.OnAfterSelect(e);
            if (!syncing && e.Node?.Tag is TreeListNode n) { syncing = true; try { FocusedNode = n; } finally { syncing = false; } }
        }
        protected override void OnAfterCheck(TreeViewEventArgs e)
        {
            base.OnAfterCheck(e);
            if (syncing || !(e.Node?.Tag is TreeListNode n)) return;
            n.checkState = e.Node.Checked ? CheckState.Checked : CheckState.Unchecked;
            AfterCheckNode?.Invoke(this, new NodeEventArgs(n));
        }
        protected override void OnAfterExpand(TreeViewEventArgs e)
        {
            base.OnAfterExpand(e);
            if (e.Node?.Tag is TreeListNode n) { n.expanded = true; if (!syncing) AfterExpand?.Invoke(this, new NodeEventArgs(n)); }
        }
        protected override void OnAfterCollapse(TreeViewEventArgs e)
        {
            base.OnAfterCollapse(e);
            if (e.Node?.Tag is TreeListNode n) { n.expanded = false; if (!syncing) AfterCollapse?.Invoke(this, new NodeEventArgs(n)); }
        }
        protected override void OnMouseUp(MouseEventArgs e)
        {
            base.OnMouseUp(e);
            if (e.Button == MouseButtons.Left) ToggleCheckCell(e.Location);
            if (e.Button != MouseButtons.Right) return;
            if (OptionsSelection.SelectNodesOnRightClick && GetNodeAt(e.Location)?.Tag is TreeListNode n) FocusedNode = n;
            PopupMenuShowing?.Invoke(this, new PopupMenuShowingEventArgs(e.Location));
        }
        const string CellSeparator = "  |  ";
        /// <summary>The visible column whose text lies under x in the node's label, which shows the cells joined by CellSeparator.</summary>
        TreeListColumn ColumnAt(TreeListNode n, int x)
        {
            if (n.view == null || x < n.view.Bounds.X) return null;
            var cells = ViewInfo.CalcRow(n).Cells;
            string text = "";
            for (int i = 0; i < cells.Count; i++)
            {
                text += (i > 0 ? CellSeparator : "") + DisplayText(n, cells[i].Column);
                if (x < n.view.Bounds.X + TextRenderer.MeasureText(text + "  ", n.view.NodeFont ?? Font).Width) return cells[i].Column;
            }
            return null;
        }
        /// <summary>A left click on an editable check cell toggles it as its check editor would: the cell is focused, ShowingEditor
        /// may cancel, CellValueChanging gets the new value (ValueChecked or ValueUnchecked), then the cell takes it (CellValueChanged).</summary>
        void ToggleCheckCell(Point p)
        {
            if (!(GetNodeAt(p)?.Tag is TreeListNode n) || !OptionsBehavior.Editable || OptionsBehavior.ReadOnly) return;
            var c = ColumnAt(n, p.X);
            if (!(c?.ColumnEdit is DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit ce) || !c.OptionsColumn.AllowEdit || c.OptionsColumn.ReadOnly || ce.ReadOnly) return;
            FocusedNode = n; FocusedColumn = c;
            var cancel = new CancelEventArgs();
            ShowingEditor?.Invoke(this, cancel);
            if (cancel.Cancel) return;
            object value = FilterCondition.Same(n.GetValue(c), ce.ValueChecked) ? ce.ValueUnchecked : ce.ValueChecked;
            CellValueChanging?.Invoke(this, new CellValueChangedEventArgs(c, n, value));
            n.SetValue(c, value);
        }
        internal bool InView => !(lockCount > 0 || loadingData);
        internal bool Syncing { get => syncing; set => syncing = value; }
        #endregion
    }

    /// <summary>View options; the check boxes and columns shown.</summary>
    public partial class TreeListOptionsView : DevExpress.Utils.Controls.BaseOptions
    {
        readonly TreeList treeList;
        bool showCheckBoxes;
        public TreeListOptionsView() { }
        public TreeListOptionsView(TreeList treeList) { this.treeList = treeList; }
        public bool ShowCheckBoxes { get => showCheckBoxes; set { showCheckBoxes = value; treeList?.RebuildView(); } }
        public bool AutoWidth { get; set; } = true;
        public bool ShowIndicator { get; set; } = true;
        public bool ShowColumns { get; set; } = true;
        public bool ShowFocusedFrame { get; set; } = true;
        public bool ShowFilterPanelMode { get; set; }
        public bool AutoCalcPreviewLineCount { get; set; }
        public bool EnableAppearanceEvenRow { get; set; }
        public bool EnableAppearanceOddRow { get; set; }
        public bool ShowAutoFilterRow { get; set; }
        public bool AllowHtmlDrawHeaders { get; set; }
        public TreeListBestFitNodes BestFitNodes { get; set; }
        public DrawFocusRectStyle FocusRectStyle { get; set; }
        public override void Assign(DevExpress.Utils.Controls.BaseOptions options)
        {
            if (!(options is TreeListOptionsView o)) return;
            // Only ShowCheckBoxes, AutoWidth, ShowIndicator and ShowColumns are copied, where
            // DevExpress's Assign copies every view option.
            ShowCheckBoxes = o.ShowCheckBoxes; AutoWidth = o.AutoWidth; ShowIndicator = o.ShowIndicator; ShowColumns = o.ShowColumns;
        }
    }
}

namespace DevExpress.XtraTreeList.Nodes
{
    using DevExpress.XtraTreeList;

    /// <summary>A node: its values (by column, or read from its data record), check state, children.</summary>
    public partial class TreeListNode
    {
        internal readonly TreeList treeList;
        internal readonly object record;
        internal readonly Dictionary<TreeListColumn, object> values = new Dictionary<TreeListColumn, object>();
        internal TreeListNodes owner;
        internal TreeNode view;
        internal bool expanded, filtered, visible = true;
        internal CheckState checkState;

        public TreeListNode(TreeList treeList, object record) { this.treeList = treeList; this.record = record; Id = treeList?.NewId() ?? 0; Nodes = new TreeListNodes(treeList, this); }
        public int Id { get; }
        public object Tag { get; set; }
        public TreeList TreeList => treeList;
        public TreeListNodes Nodes { get; }
        public TreeListNodes Owner => owner;
        public TreeListNode ParentNode => owner?.ParentNode;
        public TreeListNode RootNode { get { var n = this; while (n.ParentNode != null) n = n.ParentNode; return n; } }
        public int Level => ParentNode == null ? 0 : ParentNode.Level + 1;
        public bool HasChildren => Nodes.Count > 0;
        public TreeListNode PrevNode { get { int i = owner?.IndexOf(this) ?? -1; return i > 0 ? owner[i - 1] : null; } }
        public TreeListNode NextNode { get { int i = owner?.IndexOf(this) ?? -1; return i >= 0 && i < owner.Count - 1 ? owner[i + 1] : null; } }
        public TreeListNode FirstNode => Nodes.FirstNode;
        public int Index => owner?.IndexOf(this) ?? -1;
        public bool Visible { get => visible && !filtered; set { visible = value; treeList?.RebuildView(); } }
        internal bool IsShown() => Visible && expanded && (ParentNode == null || ParentNode.IsShown());
        public bool Expanded
        {
            get => expanded;
            set
            {
                expanded = value;
                if (view == null || treeList.Syncing) return;
                treeList.Syncing = true;
                try { if (value) view.Expand(); else view.Collapse(); } finally { treeList.Syncing = false; }
            }
        }
        public void Expand() => Expanded = true;
        public void Collapse() => Expanded = false;
        public void ExpandAll() { Expanded = true; foreach (var c in TreeList.Walk(Nodes)) c.Expanded = true; }
        public CheckState CheckState
        {
            get => checkState;
            set
            {
                checkState = value;
                if (view != null && view.Checked != Checked) { treeList.Syncing = true; try { view.Checked = Checked; } finally { treeList.Syncing = false; } }
            }
        }
        public bool Checked { get => checkState == CheckState.Checked; set => CheckState = value ? CheckState.Checked : CheckState.Unchecked; }
        public bool Selected
        {
            get => treeList.Selection.Contains(this);
            set { if (value) treeList.Selection.Add(this); else treeList.Selection.Remove(this); }
        }
        public bool Focused => treeList.FocusedNode == this;
        public bool HasAsParent(TreeListNode node) { for (var p = ParentNode; p != null; p = p.ParentNode) if (p == node) return true; return false; }
        public object Data => record;

        TreeListColumn Column(object column)
        {
            switch (column)
            {
                case TreeListColumn c: return c;
                case string s: return treeList.Columns[s] ?? treeList.Columns.ColumnByName(s);
                case int i: return i >= 0 && i < treeList.Columns.Count ? treeList.Columns[i] : null;
            }
            return null;
        }
        public object this[object columnID] { get => GetValue(columnID); set => SetValue(columnID, value); }
        public object GetValue(object columnID)
        {
            var c = Column(columnID);
            if (record != null)
            {
                string field = c?.FieldName ?? columnID as string;
                return TreeList.ReadField(record, field);
            }
            if (c != null && values.TryGetValue(c, out var v)) return v;
            return null;
        }
        public void SetValue(object columnID, object value)
        {
            var c = Column(columnID);
            object old = GetValue(columnID);
            if (record != null) { if (!TreeList.WriteField(record, c?.FieldName ?? columnID as string, value)) return; }
            else if (c != null) values[c] = value;
            else return;
            UpdateView();
            if (!FilterCondition.Same(old, value)) treeList.RaiseValueChanged(this, c, value);
        }
        public string GetDisplayText(object columnID) { var c = Column(columnID); return c == null ? Convert.ToString(GetValue(columnID)) : treeList.DisplayText(this, c); }
        public void Remove() => treeList.DeleteNode(this);
        public void Select() => Selected = true;
        internal void UpdateView()
        {
            if (view == null || !treeList.InView) return;
            treeList.Syncing = true;
            try { treeList.StyleView(this, view); } finally { treeList.Syncing = false; }
        }
        public override string ToString() => treeList.Columns.Count > 0 ? GetDisplayText(treeList.Columns[0]) : base.ToString();
    }

    public partial class TreeListNodes : IEnumerable<TreeListNode>, IEnumerable
    {
        readonly List<TreeListNode> list = new List<TreeListNode>();
        public TreeListNodes(TreeList treeList, TreeListNode parent) { TreeList = treeList; ParentNode = parent; }
        public TreeList TreeList { get; }
        public TreeListNode ParentNode { get; }
        public int Count => list.Count;
        public TreeListNode this[int index] => list[index];
        public TreeListNode FirstNode => list.FirstOrDefault();
        public TreeListNode Add(object nodeData) => TreeList.AppendNode(nodeData, ParentNode);
        public int IndexOf(TreeListNode node) => list.IndexOf(node);
        public bool Contains(TreeListNode node) => list.Contains(node);
        public void Remove(TreeListNode node) => TreeList.DeleteNode(node);
        public void Clear()
        {
            foreach (var n in list) n.owner = null;
            list.Clear();
            if (TreeList != null && TreeList.InView) { if (ParentNode == null) TreeList.RebuildView(); else ParentNode.view?.Nodes.Clear(); }
        }
        internal void AddNode(TreeListNode n) => InsertNode(list.Count, n);
        internal void InsertNode(int index, TreeListNode n)
        {
            n.owner = this;
            list.Insert(index, n);
            if (TreeList == null || !TreeList.InView) return;
            if (ParentNode == null || ParentNode.view != null) TreeList.ShowNode(this, n);
        }
        internal void RemoveNode(TreeListNode n)
        {
            if (!list.Remove(n)) return;
            n.owner = null;
            if (TreeList != null && TreeList.InView && n.view != null) { TreeList.Syncing = true; try { n.view.Remove(); } finally { TreeList.Syncing = false; } }
        }
        public IEnumerator<TreeListNode> GetEnumerator() => list.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => list.GetEnumerator();
    }
}

namespace DevExpress.XtraTreeList.Scrolling
{
    /// <summary>Whether the tree's vertical scroll bar shows (more visible rows than fit) and its size.</summary>
    public partial class ScrollInfo
    {
        readonly TreeList tree;
        public ScrollInfo(TreeList tree) { this.tree = tree; }
        public bool VScrollVisible => tree.VisibleRowCount > tree.VisibleCount;
        /// <summary>
        /// Always false, where DevExpress reports whether the horizontal scroll bar is shown.
        /// </summary>
        public bool HScrollVisible => false;
        public Rectangle VScroll => new Rectangle(tree.Width - SystemInformation.VerticalScrollBarWidth, 0, SystemInformation.VerticalScrollBarWidth, tree.Height);
    }
}

namespace DevExpress.XtraTreeList.Nodes.Operations
{
    using DevExpress.XtraTreeList.Nodes;
    /// <summary>An action run on each node of a tree.</summary>
    public abstract partial class TreeListOperation
    {
        public abstract void Execute(TreeListNode node);
        public virtual bool NeedsVisitChildren(TreeListNode node) => true;
    }
}

namespace DevExpress.XtraTreeList.Data
{
    public enum UnboundColumnType { Bound, Integer, Decimal, DateTime, String, Boolean, Object }
}

namespace DevExpress.XtraTreeList.Columns
{
    using DevExpress.XtraTreeList;

    public partial class TreeListOptionsColumn
    {
        public bool AllowEdit { get; set; } = true;
        public bool AllowFocus { get; set; } = true;
        public bool AllowSort { get; set; } = true;
        public bool AllowMove { get; set; } = true;
        public bool AllowSize { get; set; } = true;
        public bool FixedWidth { get; set; }
        public bool ReadOnly { get; set; }
        public bool ShowInCustomizationForm { get; set; } = true;
        public bool ShowCaption { get; set; } = true;
        public bool ShowInExpressionEditor { get; set; } = true;
        public DefaultBoolean AllowIncrementalSearch { get; set; }
        public DefaultBoolean AllowMerge { get; set; }
    }

    /// <summary>A column: the field it shows, caption, visibility and order.</summary>
    public partial class TreeListColumn : Component
    {
        bool visible; int visibleIndex = -1; string caption;
        internal TreeListColumnCollection owner;
        public TreeList TreeList => owner?.TreeList;
        public string Name { get; set; } = "";
        public string FieldName { get; set; } = "";
        public string Caption { get => caption ?? FieldName; set => caption = value; }
        public string GetCaption() => string.IsNullOrEmpty(Caption) ? FieldName : Caption;
        public string ToolTip { get; set; }
        public int Width { get; set; } = 75;
        public int MinWidth { get; set; } = 20;
        public int MaxWidth { get; set; }
        public int VisibleWidth => Width;
        public int AbsoluteIndex => owner?.IndexOf(this) ?? -1;
        public bool Visible
        {
            get => visible;
            set { if (visible == value) return; visible = value; if (value && visibleIndex < 0) visibleIndex = owner?.Visible.Count() ?? 0; if (!value) visibleIndex = -1; TreeList?.RebuildView(); }
        }
        public int VisibleIndex
        {
            get => visibleIndex;
            set { visibleIndex = value; visible = value >= 0; TreeList?.RebuildView(); }
        }
        public int SortIndex { get; set; } = -1;
        public SortOrder SortOrder { get; set; }
        public DevExpress.XtraGrid.ColumnSortMode SortMode { get; set; }
        public DevExpress.XtraTreeList.Data.UnboundColumnType UnboundType { get; set; }
        public string UnboundExpression { get; set; }
        public Type ColumnType { get; set; }
        public bool Fixed { get; set; }
        public object Tag { get; set; }
        public DevExpress.XtraEditors.Repository.RepositoryItem ColumnEdit { get; set; }
        public DevExpress.XtraEditors.Repository.RepositoryItem RealColumnEdit => ColumnEdit;
        public FormatInfo Format { get; } = new FormatInfo();
        public AppearanceObject AppearanceCell { get; } = new AppearanceObject();
        public AppearanceObject AppearanceHeader { get; } = new AppearanceObject();
        public TreeListOptionsColumn OptionsColumn { get; } = new TreeListOptionsColumn();
        public TreeListOptionsColumnFilter OptionsFilter { get; } = new TreeListOptionsColumnFilter();
        public TreeListBand ParentBand { get; internal set; }
        public TreeListBand OwnerBand => ParentBand;
        public DevExpress.XtraTreeList.ShowButtonModeEnum ShowButtonMode { get; set; }
        /// <summary>
        /// BestFit does nothing, where DevExpress resizes the column to fit its contents.
        /// </summary>
        public void BestFit() { }
        public override string ToString() => GetCaption();
    }

    public partial class TreeListColumnCollection : CollectionBase, IEnumerable<TreeListColumn>
    {
        internal TreeListColumnCollection(TreeList tree) { TreeList = tree; }
        public TreeList TreeList { get; }
        public TreeListColumn this[int index] => (TreeListColumn)List[index];
        public TreeListColumn this[string fieldName] => this.FirstOrDefault(c => string.Equals(c.FieldName, fieldName, StringComparison.OrdinalIgnoreCase));
        public TreeListColumn ColumnByName(string name) => this.FirstOrDefault(c => c.Name == name);
        internal IEnumerable<TreeListColumn> Visible => this.Where(c => c.Visible).OrderBy(c => c.VisibleIndex);
        public int IndexOf(TreeListColumn c) => List.IndexOf(c);
        public TreeListColumn Add() { var c = new TreeListColumn(); Add(c); return c; }
        public void Add(TreeListColumn c) { c.owner = this; List.Add(c); TreeList?.RebuildView(); }
        public TreeListColumn AddField(string fieldName) { var c = Add(); c.FieldName = fieldName; return c; }
        public void AddRange(TreeListColumn[] columns) { foreach (var c in columns) { c.owner = this; List.Add(c); } TreeList?.RebuildView(); }
        public void Remove(TreeListColumn c) => List.Remove(c);
        public bool Contains(TreeListColumn c) => List.Contains(c);
        public new IEnumerator<TreeListColumn> GetEnumerator() => InnerList.Cast<TreeListColumn>().GetEnumerator();
    }

    public partial class TreeListBand : Component
    {
        public string Name { get; set; }
        public string Caption { get; set; }
        public int Width { get; set; }
        public int MinWidth { get; set; }
        public bool Visible { get; set; } = true;
        public int VisibleIndex { get; set; }
        public FixedStyle Fixed { get; set; }
        public AppearanceObject AppearanceHeader { get; } = new AppearanceObject();
        public TreeListBandCollection Bands { get; } = new TreeListBandCollection(null);
        public TreeListBandCollection Children => Bands;
        public TreeListBandColumnCollection Columns { get; }
        public TreeListBand() { Columns = new TreeListBandColumnCollection(this); }
        public TreeListBandOptions OptionsBand { get; } = new TreeListBandOptions();
    }
    public enum FixedStyle { None, Left, Right }
    public partial class TreeListOptionsColumnFilter { public bool AllowFilter { get; set; } = true; public bool AllowAutoFilter { get; set; } = true; }
    public partial class TreeListBandOptions { public bool FixedWidth { get; set; } public bool AllowMove { get; set; } = true; public bool AllowSize { get; set; } = true; public bool ShowCaption { get; set; } = true; }
    public partial class TreeListBandColumnCollection : List<TreeListColumn>
    {
        readonly TreeListBand band;
        internal TreeListBandColumnCollection(TreeListBand band) { this.band = band; }
        public new void Add(TreeListColumn c) { c.ParentBand = band; base.Add(c); }
    }
    public partial class TreeListBandCollection : List<TreeListBand>
    {
        internal TreeListBandCollection(TreeList tree) { TreeList = tree; }
        public TreeList TreeList { get; }
        public TreeListBand this[string name] => this.FirstOrDefault(b => b.Name == name);
    }
}

namespace DevExpress.XtraTreeList.StyleFormatConditions
{
    /// <summary>A style condition on a tree column; kept as set.</summary>
    public partial class StyleFormatCondition
    {
        public StyleFormatCondition() { }
        public StyleFormatCondition(DevExpress.XtraGrid.FormatConditionEnum condition, object column, AppearanceObject appearance, object val1, object val2, bool applyToRow)
        { Condition = condition; Column = column as Columns.TreeListColumn; Value1 = val1; Value2 = val2; ApplyToRow = applyToRow; if (appearance != null) Appearance.Assign(appearance); }
        public DevExpress.XtraGrid.FormatConditionEnum Condition { get; set; }
        public Columns.TreeListColumn Column { get; set; }
        public object Value1 { get; set; }
        public object Value2 { get; set; }
        public bool ApplyToRow { get; set; }
        public string Expression { get; set; }
        public AppearanceObject Appearance { get; } = new AppearanceObject();
    }
    public partial class StyleFormatConditionCollection : List<StyleFormatCondition> { }
    public partial class TreeListFormatRule
    {
        public string Name { get; set; }
        public Columns.TreeListColumn Column { get; set; }
        public Columns.TreeListColumn ColumnApplyTo { get; set; }
        public bool ApplyToRow { get; set; }
        public DevExpress.XtraEditors.FormatConditionRuleBase Rule { get; set; }
    }
    public partial class TreeListFormatRuleCollection : List<TreeListFormatRule> { }
}

namespace DevExpress.XtraTreeList.ViewInfo
{
    using DevExpress.XtraTreeList;
    using DevExpress.XtraTreeList.Columns;
    using DevExpress.XtraTreeList.Nodes;

    /// <summary>One cell of a laid-out row: its column, value and bounds.</summary>
    public partial class CellInfo
    {
        public CellInfo(RowInfo row, TreeListColumn column, Rectangle bounds) { RowInfo = row; Column = column; Bounds = bounds; EditorViewInfo = new DevExpress.XtraEditors.ViewInfo.BaseEditViewInfo(column?.ColumnEdit) { Bounds = bounds }; }
        public RowInfo RowInfo { get; }
        public TreeListColumn Column { get; }
        public object Value => RowInfo.Node.GetValue(Column);
        public Rectangle Bounds { get; private set; }
        public Padding Padding { get; private set; }
        public DevExpress.XtraEditors.ViewInfo.BaseEditViewInfo EditorViewInfo { get; }
        public void SetBounds(Rectangle bounds, Padding padding) { Bounds = bounds; Padding = padding; }
        public void CalcViewInfo(Graphics g) { EditorViewInfo.Bounds = Rectangle.Inflate(Bounds, -Padding.Left, -Padding.Top); }
    }
    public partial class LineInfo
    {
        public LineInfo(AppearanceObject appearance, Rectangle bounds) { Appearance = appearance; Bounds = bounds; }
        public AppearanceObject Appearance { get; }
        public Rectangle Bounds { get; }
    }
    /// <summary>A laid-out row of a node: cells of the visible columns side by side and the lines between them.</summary>
    public partial class RowInfo
    {
        public RowInfo(TreeListNode node) { Node = node; }
        public TreeListNode Node { get; }
        public List<CellInfo> Cells { get; } = new List<CellInfo>();
        public List<LineInfo> Lines { get; } = new List<LineInfo>();
        public Rectangle Bounds { get; internal set; }
    }
    public partial class TreeListCellToolTipInfo
    {
        public TreeListCellToolTipInfo(TreeListNode node, TreeListColumn column, object obj) { Node = node; Column = column; Object = obj; }
        public TreeListNode Node { get; }
        public TreeListColumn Column { get; }
        public object Object { get; }
    }
    public partial class TreeListPaintAppearance
    {
        public AppearanceObject VertLine { get; } = new AppearanceObject();
        public AppearanceObject HorzLine { get; } = new AppearanceObject();
        public AppearanceObject Row { get; } = new AppearanceObject();
    }
    /// <summary>Lays out the rows of a tree list: CalcRow builds a node's cells, then CalcRowCellsInfo may rework them.</summary>
    public partial class TreeListViewInfo
    {
        public TreeListViewInfo(TreeList treeList) { TreeList = treeList; }
        public TreeList TreeList { get; }
        public TreeListPaintAppearance PaintAppearance { get; } = new TreeListPaintAppearance();
        public DevExpress.Utils.Drawing.GraphicsInfo GInfo { get; } = new DevExpress.Utils.Drawing.GraphicsInfo();
        public RowInfo CalcRow(TreeListNode node)
        {
            var ri = new RowInfo(node);
            int x = node.Level * TreeList.TreeLevelWidth, h = Math.Max(TreeList.ItemHeight, 16);
            foreach (var c in TreeList.Columns.Where(c => c.Visible).OrderBy(c => c.VisibleIndex))
            {
                var cell = new CellInfo(ri, c, new Rectangle(x, 0, c.Width, h));
                ri.Cells.Add(cell);
                x += c.Width;
                ri.Lines.Add(new LineInfo(PaintAppearance.VertLine, new Rectangle(x, 0, 1, h)));
            }
            ri.Bounds = new Rectangle(0, 0, x, h);
            CalcRowCellsInfo(ri);
            return ri;
        }
        protected virtual void CalcRowCellsInfo(RowInfo ri) { }
        protected virtual void UpdateCellInfo(CellInfo cell, TreeListNode node, bool focused, bool selected) { }
    }
}

namespace DevExpress.XtraTreeList.Printing
{
    using DevExpress.XtraPrinting;
    using DevExpress.XtraTreeList;
    using DevExpress.XtraTreeList.Nodes;
    using DevExpress.XtraTreeList.Nodes.Operations;
    using DevExpress.XtraTreeList.ViewInfo;

    /// <summary>Prints a tree list as text: one line per node, its cells' brick texts side by side.</summary>
    public partial class TreeListPrinter
    {
        public TreeListPrinter(TreeList treeList) { TreeList = treeList; }
        public TreeList TreeList { get; }
        internal List<string> Lines { get; } = new List<string>();
        protected virtual TreeListOperationPrintEachNode CreatePrintEachNodeOperation()
            => new TreeListOperationPrintEachNode(TreeList, this, TreeList.ViewInfo, TreeList.OptionsPrint.PrintTree, TreeList.OptionsPrint.PrintImages, TreeList.OptionsPrint.PrintCheckBoxes);
        public string Print()
        {
            Lines.Clear();
            var op = CreatePrintEachNodeOperation();
            Visit(op, TreeList.Nodes);
            return string.Join(Environment.NewLine, Lines);
        }
        static void Visit(TreeListOperation op, TreeListNodes nodes)
        {
            foreach (var n in nodes.ToList())
            {
                if (n.Visible) op.Execute(n);
                if (op.NeedsVisitChildren(n)) Visit(op, n.Nodes);
            }
        }
    }
    public partial class TreeListOperationPrintEachNode : TreeListOperation
    {
        readonly TreeList treeList; readonly TreeListPrinter printer; readonly TreeListViewInfo viewInfo;
        public TreeListOperationPrintEachNode(TreeList treeList, TreeListPrinter printer, TreeListViewInfo viewInfo, bool printTree, bool printImages, bool printCheckBoxes)
        { this.treeList = treeList; this.printer = printer; this.viewInfo = viewInfo; }
        public override void Execute(TreeListNode node)
        {
            var ri = viewInfo.CalcRow(node);
            var texts = new List<string>();
            foreach (var cell in ri.Cells.ToList())
                if (CreateCellBrick(cell, node) is IVisualBrick b) texts.Add(b.Text);
            printer.Lines.Add(new string(' ', 2 * node.Level) + string.Join("\t", texts));
        }
        /// <summary>
        /// Children of a collapsed node are skipped whatever OptionsPrint.PrintAllNodes says, while
        /// DevExpress prints them too when PrintAllNodes is true.
        /// </summary>
        public override bool NeedsVisitChildren(TreeListNode node) => node.Visible && node.Expanded;
        protected virtual IBrick CreateCellBrick(CellInfo cell, TreeListNode node) => new TextBrick { Text = treeList.GetRowCellDisplayText(node, cell.Column) };
    }
}
