// Stands in for DevExpress.XtraGrid.Columns: grid columns (field, caption, visibility, editor, sort, summaries) kept as set.
using System;
using System.Collections.Generic;
using System.Linq;
using DevExpress.Data;
using DevExpress.Utils;
using DevExpress.XtraEditors.Repository;
using DevExpress.XtraGrid.Views.Base;

namespace DevExpress.XtraGrid.Columns
{
    using DevExpress.XtraGrid;

    public enum FixedStyle { None, Left, Right }
    public enum AutoFilterCondition { Default, Like, Equals, Contains, BeginsWith, EndsWith, DoesNotContain, DoesNotEqual, Greater, GreaterOrEqual, Less, LessOrEqual }

    public partial class OptionsColumn
    {
        public bool ShowInCustomizationForm { get; set; } = true;
        public bool ShowInExpressionEditor { get; set; } = true;
        public bool AllowEdit { get; set; } = true;
        public bool ReadOnly { get; set; }
        public bool AllowFocus { get; set; } = true;
        public bool AllowSize { get; set; } = true;
        public bool AllowMove { get; set; } = true;
        public bool FixedWidth { get; set; }
        public bool ShowCaption { get; set; } = true;
        public DefaultBoolean AllowGroup { get; set; } = DefaultBoolean.Default;
        public DefaultBoolean AllowSort { get; set; } = DefaultBoolean.Default;
        public DefaultBoolean AllowMerge { get; set; } = DefaultBoolean.Default;
    }

    /// <summary>One column of a view: the field it shows and how.</summary>
    public partial class GridColumn
    {
        int visibleIndex = -1;
        string caption;
        ColumnSortOrder sortOrder;
        int groupIndex = -1;

        public GridColumn() { Summary = new GridColumnSummaryItemCollection(this); }
        public ColumnView View { get; internal set; }
        public string Name { get; set; } = "";
        public string FieldName { get; set; } = "";
        public string Caption { get => string.IsNullOrEmpty(caption) ? FieldName : caption; set => caption = value; }
        public string CustomizationCaption { get; set; } = "";
        public string ToolTip { get; set; } = "";
        public object Tag { get; set; }
        public int Width { get; set; } = 75;
        public int MinWidth { get; set; } = 20;
        public int MaxWidth { get; set; }
        /// <summary>
        /// In this stub this is always the stored Width when the column is visible. In DevExpress,
        /// VisibleWidth is the width actually drawn, which can differ from Width, for example when
        /// the view stretches its columns to fill its width.
        /// </summary>
        public int VisibleWidth => Visible ? Width : 0;
        public FixedStyle Fixed { get; set; }
        public ColumnFilterMode FilterMode { get; set; }
        public ColumnSortMode SortMode { get; set; }
        public ColumnGroupInterval GroupInterval { get; set; }
        public string FieldNameSortGroup { get; set; } = "";
        public int ImageIndex { get; set; } = -1;
        public System.Drawing.StringAlignment ImageAlignment { get; set; }
        public DevExpress.XtraEditors.SimpleButtonImageOptions ImageOptions { get; } = new DevExpress.XtraEditors.SimpleButtonImageOptions();
        public int AbsoluteIndex => View == null ? -1 : View.Columns.IndexOf(this);
        public RepositoryItem ColumnEdit { get; set; }
        /// <summary>
        /// Returns ColumnEdit as it is, so it gives null when no editor is assigned. DevExpress's
        /// RealColumnEdit instead falls back to the default editor for the column's data type.
        /// </summary>
        public RepositoryItem RealColumnEdit => ColumnEdit;
        public OptionsColumn OptionsColumn { get; } = new OptionsColumn();
        public OptionsColumnFilter OptionsFilter { get; } = new OptionsColumnFilter();
        public AppearanceObject AppearanceHeader { get; } = new AppearanceObject();
        public AppearanceObject AppearanceCell { get; } = new AppearanceObject();
        public FormatInfo DisplayFormat { get; } = new FormatInfo();
        public ShowButtonModeEnum ShowButtonMode { get; set; }
        public GridColumnSummaryItemCollection Summary { get; }
        public GridColumnSummaryItem SummaryItem => Summary.Count > 0 ? Summary[0] : Summary.Add(new GridColumnSummaryItem());
        /// <summary>This column's filter in its view (Empty when none).</summary>
        public ColumnFilterInfo FilterInfo
        {
            get => View?.ActiveFilter.Get(this) ?? ColumnFilterInfo.Empty;
            set => View?.ActiveFilter.Add(this, value);
        }
        public Type ColumnType
        {
            get
            {
                var t = View?.DataTableInternal;
                if (t != null && t.Columns.Contains(FieldName)) return t.Columns[FieldName].DataType;
                switch (UnboundType) { case UnboundColumnType.Integer: return typeof(int); case UnboundColumnType.Decimal: return typeof(decimal); case UnboundColumnType.DateTime: return typeof(DateTime); case UnboundColumnType.Boolean: return typeof(bool); case UnboundColumnType.String: return typeof(string); }
                return typeof(object);
            }
        }
        /// <summary>Widens the column to its longest shown text.</summary>
        public void BestFit()
        {
            if (View == null) return;
            // This stub measures only the plain caption and each data row's display text in the
            // cell font, then adds 12 pixels. DevExpress's BestFit also allows for header elements
            // such as sort and filter glyphs, and for the column's editor.
            using (var g = System.Drawing.Graphics.FromImage(new System.Drawing.Bitmap(1, 1)))
            {
                var f = AppearanceCell.Font;
                float w = g.MeasureString(Caption, f).Width;
                for (int i = 0; i < View.DataRowCount; i++) w = Math.Max(w, g.MeasureString(View.GetRowCellDisplayText(i, this), f).Width);
                Width = (int)w + 12;
            }
            View.OnColumnsChanged();
        }
        public virtual DevExpress.XtraGrid.Views.BandedGrid.GridBand OwnerBand { get => null; set { } }
        public UnboundColumnType UnboundType { get; set; }
        public string UnboundExpression { get; set; } = "";

        public bool Visible
        {
            get => visibleIndex >= 0;
            set
            {
                if (value == Visible) return;
                if (value) visibleIndex = View == null ? 0 : View.Columns.Count(c => c.Visible);
                else visibleIndex = -1;
                View?.OnColumnsChanged();
            }
        }
        public int VisibleIndex
        {
            get => visibleIndex;
            set { visibleIndex = value < 0 ? -1 : value; View?.OnColumnsChanged(); }
        }
        public ColumnSortOrder SortOrder
        {
            get => sortOrder;
            set { sortOrder = value; if (value != ColumnSortOrder.None && SortIndex < 0) SortIndex = View == null ? 0 : View.Columns.Count(c => c.SortIndex >= 0 && c != this); if (value == ColumnSortOrder.None) SortIndex = -1; View?.OnDataChanged(); }
        }
        public int SortIndex { get; set; } = -1;
        public int GroupIndex
        {
            get => groupIndex;
            set { groupIndex = value; if (value >= 0 && sortOrder == ColumnSortOrder.None) sortOrder = ColumnSortOrder.Ascending; View?.OnDataChanged(); }
        }
        public override string ToString() => Caption;
    }

    /// <summary>The columns of a view, by index, field name or object.</summary>
    public partial class GridColumnCollection : List<GridColumn>
    {
        readonly ColumnView view;
        public GridColumnCollection(ColumnView view) { this.view = view; }
        public GridColumn this[string fieldName] => ColumnByFieldName(fieldName);
        public GridColumn ColumnByFieldName(string fieldName) => this.FirstOrDefault(c => c.FieldName == fieldName)
            ?? this.FirstOrDefault(c => string.Equals(c.FieldName, fieldName, StringComparison.OrdinalIgnoreCase));
        public GridColumn ColumnByName(string name) => this.FirstOrDefault(c => c.Name == name);
        public new GridColumn Add(GridColumn c) { c.View = view; base.Add(c); view?.OnColumnsChanged(); return c; }
        public GridColumn Add() => Add(view != null ? view.CreateColumnInstance() : new GridColumn());
        public GridColumn AddField(string fieldName) { var c = Add(); c.FieldName = fieldName; c.Name = "col" + fieldName; return c; }
        public GridColumn AddVisible(string fieldName) { var c = AddField(fieldName); c.Visible = true; return c; }
        public GridColumn AddVisible(string fieldName, string caption) { var c = AddVisible(fieldName); c.Caption = caption; return c; }
        public void AddRange(GridColumn[] columns) { foreach (var c in columns) { c.View = view; base.Add(c); } view?.OnColumnsChanged(); }
        public new void Remove(GridColumn c) { c.OwnerBand = null; base.Remove(c); view?.OnColumnsChanged(); }
        public new void Clear() { foreach (var c in this) c.OwnerBand = null; base.Clear(); view?.OnColumnsChanged(); }
    }

    /// <summary>A column and the direction the view sorts it.</summary>
    public partial class GridColumnSortInfo
    {
        public GridColumnSortInfo(GridColumn column, ColumnSortOrder sortOrder) { Column = column; SortOrder = sortOrder; }
        public GridColumn Column { get; }
        public ColumnSortOrder SortOrder { get; }
    }

    public partial class GridColumnSortInfoCollection : List<GridColumnSortInfo>
    {
        readonly ColumnView view;
        public GridColumnSortInfoCollection(ColumnView view) { this.view = view; }
        public void ClearAndAddRange(GridColumnSortInfo[] infos) { Clear(); AddRange(infos); }
        public void ClearAndAddRange(GridColumnSortInfo[] infos, int groupCount) { Clear(); AddRange(infos); if (view is DevExpress.XtraGrid.Views.Grid.GridView g) g.GroupCount = groupCount; }
        public GridColumnSortInfo Add(GridColumn column, ColumnSortOrder sortOrder) { var i = new GridColumnSortInfo(column, sortOrder); AddRange(new[] { i }); return i; }
        public void AddRange(GridColumnSortInfo[] infos)
        {
            foreach (var i in infos) { base.Add(i); i.Column.SortIndex = -1; i.Column.SortOrder = i.SortOrder; }
            view?.ApplyGroupCount();
        }
        public new void Clear() { foreach (var i in this) { i.Column.GroupIndex = -1; i.Column.SortOrder = ColumnSortOrder.None; } base.Clear(); }
        public int GroupCount => (view as DevExpress.XtraGrid.Views.Grid.GridView)?.GroupCount ?? 0;
    }

    /// <summary>The summaries of a column (footer totals).</summary>
    public partial class GridColumnSummaryItemCollection : List<GridColumnSummaryItem>
    {
        readonly GridColumn column;
        public GridColumnSummaryItemCollection(GridColumn column) { this.column = column; }
        public int ActiveCount => this.Count(s => s.SummaryType != SummaryItemType.None);
        public new GridColumnSummaryItem Add(GridColumnSummaryItem s) { s.Column = column; base.Add(s); return s; }
        public GridColumnSummaryItem Add(SummaryItemType type, string fieldName, string format) => Add(new GridColumnSummaryItem(type, fieldName, format));
        public GridColumnSummaryItem Add(SummaryItemType type, string fieldName) => Add(new GridColumnSummaryItem(type, fieldName, ""));
        public GridColumnSummaryItem Add(SummaryItemType type) => Add(new GridColumnSummaryItem(type, column.FieldName, ""));
        public void AddRange(GridSummaryItem[] items) { foreach (var s in items) { if (s is GridColumnSummaryItem c) Add(c); } }
    }
}

namespace DevExpress.XtraGrid
{
    public enum ColumnFilterMode { Value, DisplayText }
    public enum ColumnSortMode { Default, Value, DisplayText, Custom }
    public enum ColumnGroupInterval { Default, Value, Date, DateMonth, DateYear, DateRange, Alphabetical, DisplayText }
}

namespace DevExpress.XtraGrid.Columns
{
    /// <summary>A column's filter: criteria text and its shown form.</summary>
    public partial class ColumnFilterInfo
    {
        public static readonly ColumnFilterInfo Empty = new ColumnFilterInfo("");
        public ColumnFilterInfo() : this("") { }
        public ColumnFilterInfo(string filterString) : this(filterString, "") { }
        public ColumnFilterInfo(string filterString, string displayText) { FilterString = filterString ?? ""; DisplayText = displayText ?? ""; }
        public string FilterString { get; }
        public string DisplayText { get; }
        public override string ToString() => FilterString;
    }
}

namespace DevExpress.XtraGrid.Views.Base
{
    using DevExpress.XtraGrid.Columns;

    /// <summary>A view's column filters.</summary>
    public partial class ViewFilter
    {
        readonly ColumnView view;
        readonly Dictionary<GridColumn, ColumnFilterInfo> filters = new Dictionary<GridColumn, ColumnFilterInfo>();
        public ViewFilter(ColumnView view) { this.view = view; }
        internal List<ColumnFilterInfo> ColumnFilters => filters.Values.Where(f => !string.IsNullOrEmpty(f.FilterString)).ToList();
        internal ColumnFilterInfo Get(GridColumn c) => filters.TryGetValue(c, out var f) ? f : null;
        internal void ClearColumns() => filters.Clear();
        public void Add(GridColumn column, ColumnFilterInfo filter)
        {
            if (filter == null || string.IsNullOrEmpty(filter.FilterString)) filters.Remove(column); else filters[column] = filter;
            view.OnFilterChanged();
        }
        public void Remove(GridColumn column) { filters.Remove(column); view.OnFilterChanged(); }
        public void Clear() { view.ActiveFilterString = ""; }
        public int Count => filters.Count;
        public string Expression => view.ActiveFilterString;
        public string NonColumnFilter { get => view.ActiveFilterString; set => view.ActiveFilterString = value; }
    }
}
