// Stands in for DevExpress.XtraGrid.Views.Base and .Grid: views over a grid's DataSource (row handles, focus, selection, filter, sort, events).
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Linq;
using DevExpress.Data;
using DevExpress.Utils;
using DevExpress.XtraEditors;
using DevExpress.XtraEditors.Repository;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Views.Grid;

namespace DevExpress.XtraGrid.Views.Base
{
    public enum ShowButtonModeEnum { Default, ShowAlways, ShowForFocusedRow, ShowForFocusedCell, ShowOnlyInEditor }
    public enum ShowFilterPanelMode { Default, ShowAlways, Never }

    /// <summary>A view shown by a GridControl.</summary>
    public partial class BaseView : Component, ISupportInitialize
    {
        GridControl gridControl;
        public string Name { get; set; } = "";
        public object Tag { get; set; }
        public GridControl GridControl { get => gridControl; set { gridControl = value; OnGridControlChanged(); } }
        protected virtual string ViewName => "BaseView";
        public virtual void BeginInit() { }
        public virtual void EndInit() { }
        public virtual void RefreshData() { }
        public virtual int FocusedRowHandle { get => GridControl.InvalidRowHandle; set { } }
        public virtual DataRow GetFocusedDataRow() => null;
        public virtual DevExpress.XtraGrid.Views.Base.ViewInfo.BaseViewInfo GetViewInfo() => new DevExpress.XtraGrid.Views.Base.ViewInfo.BaseViewInfo(this);
        internal virtual void OnGridControlChanged() { }
        internal virtual void OnDataSourceChanged() { }
        public event EventHandler Click;
        public event EventHandler DoubleClick;
        public event System.Windows.Forms.MouseEventHandler MouseDown;
        public event System.Windows.Forms.MouseEventHandler MouseUp;
        public event System.Windows.Forms.KeyEventHandler KeyDown;
        public event System.Windows.Forms.KeyEventHandler KeyUp;
        public event System.Windows.Forms.KeyPressEventHandler KeyPress;
        public event System.Windows.Forms.MouseEventHandler MouseMove;
        public event System.Windows.Forms.MouseEventHandler MouseWheel;
        internal void RaiseKeyUp(System.Windows.Forms.KeyEventArgs e) => KeyUp?.Invoke(this, e);
        internal void RaiseKeyPress(System.Windows.Forms.KeyPressEventArgs e) => KeyPress?.Invoke(this, e);
        internal void RaiseMouseMove(System.Windows.Forms.MouseEventArgs e) => MouseMove?.Invoke(this, e);
        internal void RaiseMouseWheel(System.Windows.Forms.MouseEventArgs e) => MouseWheel?.Invoke(this, e);
        internal void RaiseClick(EventArgs e) => Click?.Invoke(this, e);
        internal void RaiseDoubleClick(EventArgs e) => DoubleClick?.Invoke(this, e);
        internal void RaiseMouseDown(System.Windows.Forms.MouseEventArgs e) => MouseDown?.Invoke(this, e);
        internal void RaiseMouseUp(System.Windows.Forms.MouseEventArgs e) => MouseUp?.Invoke(this, e);
        internal void RaiseKeyDown(System.Windows.Forms.KeyEventArgs e) => KeyDown?.Invoke(this, e);
    }

    /// <summary>A view with columns: maps row handles to rows of the DataSource after filtering and sorting.</summary>
    public partial class ColumnView : BaseView
    {
        IList baseList;
        DataTable table;
        List<object> rows = new List<object>();
        bool dirty = true;
        readonly List<object> selected = new List<object>();
        object focusedRow;
        int focusedRowHandle = GridControl.InvalidRowHandle;
        GridColumn focusedColumn;
        string activeFilter = "";
        readonly Dictionary<object, Dictionary<string, object>> unboundValues = new Dictionary<object, Dictionary<string, object>>();
        internal bool InGridSync;

        public ColumnView() { Columns = CreateColumnCollection(); SortInfo = new GridColumnSortInfoCollection(this); ActiveFilter = new ViewFilter(this); }
        protected virtual GridColumnCollection CreateColumnCollection() => new GridColumnCollection(this);
        public ColumnView(GridControl grid) : this() { GridControl = grid; }

        public GridColumnCollection Columns { get; }
        internal DataTable DataTableInternal => table;
        public GridColumnSortInfoCollection SortInfo { get; }
        public GridFormatRuleCollection FormatRules { get; } = new GridFormatRuleCollection();
        public StyleFormatConditionCollection FormatConditions { get; } = new StyleFormatConditionCollection();
        public virtual GridColumn CreateColumnInstance() => new GridColumn();
        public object DataSource => GridControl?.DataSource;
        public bool ActiveFilterEnabled { get; set; } = true;
        public List<GridColumn> VisibleColumns => Columns.Where(c => c.Visible).OrderBy(c => c.VisibleIndex).ThenBy(c => c.AbsoluteIndex).ToList();
        public List<GridColumn> SortedColumns => Columns.Where(c => c.SortOrder != ColumnSortOrder.None)
            .OrderBy(c => c.GroupIndex < 0 ? 1 : 0).ThenBy(c => c.GroupIndex).ThenBy(c => c.SortIndex).ToList();

        // ---------- data ----------
        internal override void OnGridControlChanged() { if (GridControl != null && GridControl.MainViewIs(this)) OnDataSourceChanged(); }

        internal override void OnDataSourceChanged()
        {
            if (baseList is IBindingList old) old.ListChanged -= OnListChanged;
            baseList = null; table = null;
            object ds = GridControl?.DataSource;
            string member = GridControl?.DataMember;
            if (ds is DataSet set) ds = !string.IsNullOrEmpty(member) && set.Tables.Contains(member) ? set.Tables[member] : (set.Tables.Count > 0 ? set.Tables[0] : null);
            if (ds is System.Windows.Forms.BindingSource bs) ds = bs.List;
            if (ds is DataTable t) { table = t; baseList = t.DefaultView; }
            else if (ds is DataView dv) { table = dv.Table; baseList = dv; }
            else if (ds is IListSource ls) baseList = ls.GetList();
            else if (ds is IList l) baseList = l;
            else if (ds is IEnumerable e && !(ds is string)) baseList = e.Cast<object>().ToList();
            if (baseList is IBindingList nb) nb.ListChanged += OnListChanged;
            if (Columns.Count == 0 && baseList != null && !(this is GridView g && !g.OptionsBehavior.AutoPopulateColumns)) PopulateColumns();
            selected.Clear(); unboundValues.Clear();
            focusedRow = null; focusedRowHandle = GridControl.InvalidRowHandle;
            dirty = true;
            EnsureRows();
            GridControl?.SyncGrid();
        }

        void OnListChanged(object sender, ListChangedEventArgs e)
        {
            dirty = true;
            GridControl?.RequestSync();
        }

        public virtual void PopulateColumns()
        {
            Columns.Clear();
            foreach (var f in FieldNames()) Columns.AddVisible(f);
        }

        IEnumerable<string> FieldNames()
        {
            if (table != null) return table.Columns.Cast<DataColumn>().Select(c => c.ColumnName);
            if (baseList is ITypedList tl) return tl.GetItemProperties(null).Cast<PropertyDescriptor>().Select(p => p.Name);
            if (baseList != null && baseList.Count > 0 && baseList[0] != null) return TypeDescriptor.GetProperties(baseList[0]).Cast<PropertyDescriptor>().Select(p => p.Name);
            return Enumerable.Empty<string>();
        }

        internal void OnColumnsChanged() { GridControl?.RequestSync(true); }
        internal void OnDataChanged() { dirty = true; GridControl?.RequestSync(); }
        internal virtual void ApplyGroupCount() { OnDataChanged(); }

        static object Key(object row) => row is DataRowView v ? v.Row : row;

        void EnsureRows()
        {
            if (!dirty) return;
            dirty = false;
            rows = new List<object>();
            if (baseList == null) { FixFocus(); return; }
            HashSet<DataRow> pass = null;
            string crit = ActiveFilterEnabled ? CriteriaToRowFilter.Translate(ActiveFilterString) : "";
            // Only a DataTable or DataView source is filtered in this stub: for any other list the
            // criteria are skipped and every row is shown, and criteria the DataView rejects also
            // leave every row shown. DevExpress filters any bound list.
            if (crit != "" && table != null)
            {
                try { using (var dv = new DataView(table, crit, "", DataViewRowState.CurrentRows)) pass = new HashSet<DataRow>(dv.Cast<DataRowView>().Select(r => r.Row)); } // disposed: a filtered view left open keeps testing every later row change
                catch (Exception) { pass = null; }
            }
            foreach (object o in baseList)
            {
                if (newItem != null && Equals(Key(o), Key(newItem))) continue; // typed into the new-item row, not yet committed
                if (pass != null && !(o is DataRowView v && pass.Contains(v.Row))) continue;
                rows.Add(o);
            }
            var sorted = SortedColumns;
            if (sorted.Count > 0)
            {
                IOrderedEnumerable<object> q = null;
                foreach (var c in sorted)
                {
                    var col = c;
                    Func<object, object> key = r => SortKey(r, col);
                    bool desc = c.SortOrder == ColumnSortOrder.Descending;
                    q = q == null ? (desc ? rows.OrderByDescending(key, ValueComparer.Instance) : rows.OrderBy(key, ValueComparer.Instance))
                                  : (desc ? q.ThenByDescending(key, ValueComparer.Instance) : q.ThenBy(key, ValueComparer.Instance));
                }
                rows = q.ToList();
            }
            BuildGroups();
            FixFocus();
        }

        /// <summary>
        /// The value a column sorts a row by: its display text in DisplayText mode and, by default, for look-up
        /// and image-combo columns (a look-up shows its DisplayMember in the column's DisplayFormat); else the value.
        /// </summary>
        object SortKey(object row, GridColumn col)
        {
            object v = GetValue(row, col.FieldName);
            var edit = col.ColumnEdit;
            bool byText = col.SortMode == ColumnSortMode.DisplayText || col.SortMode == ColumnSortMode.Default
                && (edit is DevExpress.XtraEditors.Repository.RepositoryItemLookUpEditBase || edit is DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox);
            if (!byText) return v;
            if (edit is DevExpress.XtraEditors.Repository.RepositoryItemLookUpEditBase lookUp && col.DisplayFormat.FormatType != FormatType.None)
            {
                object found = lookUp.GetRowByKeyValue(v);
                return col.DisplayFormat.GetDisplayText(found == null ? v : DevExpress.XtraEditors.Repository.RepositoryItemLookUpEditBase.Field(found, lookUp.DisplayMember));
            }
            return edit != null ? edit.GetDisplayText(v) : col.DisplayFormat.GetDisplayText(v);
        }

        void FixFocus()
        {
            int idx = focusedRow == null ? -1 : IndexOfRow(focusedRow);
            if (idx >= 0) focusedRowHandle = idx;
            else if (focusedRow == null && (IsGroupRow(focusedRowHandle) || focusedRowHandle == GridControl.NewItemRowHandle)) { }
            else if (rows.Count == 0) { focusedRowHandle = GridControl.InvalidRowHandle; focusedRow = null; }
            else
            {
                bool wasNone = focusedRow == null;
                int prev = focusedRowHandle;
                focusedRowHandle = Math.Max(0, Math.Min(focusedRowHandle < 0 ? 0 : focusedRowHandle, rows.Count - 1));
                focusedRow = Key(rows[focusedRowHandle]);
                if (wasNone && SelectsWithFocus && !selected.Contains(focusedRow)) selected.Add(focusedRow);
                FocusedRowChanged?.Invoke(this, new FocusedRowChangedEventArgs(wasNone ? GridControl.InvalidRowHandle : prev, focusedRowHandle));
            }
            selected.RemoveAll(s => IndexOfRow(s) < 0);
        }

        int IndexOfRow(object key)
        {
            for (int i = 0; i < rows.Count; i++) if (Equals(Key(rows[i]), key)) return i;
            return -1;
        }

        internal sealed class ValueComparer : IComparer<object>
        {
            public static readonly ValueComparer Instance = new ValueComparer();
            public int Compare(object a, object b) => FormatConditionRuleValue.Compare(a, b);
        }

        object GetValue(object row, string field)
        {
            if (row == null || string.IsNullOrEmpty(field)) return null;
            if (row is DataRowView v)
            {
                if (v.Row.Table.Columns.Contains(field)) try { return v.Row.RowState == DataRowState.Deleted ? null : v.Row[field]; } catch (Exception) { return null; }
            }
            else
            {
                var p = TypeDescriptor.GetProperties(row)[field];
                if (p != null) return p.GetValue(row);
            }
            return GetUnbound(row, field);
        }

        object GetUnbound(object row, string field)
        {
            var col = Columns.ColumnByFieldName(field);
            object stored = null;
            if (unboundValues.TryGetValue(Key(row), out var d)) d.TryGetValue(field, out stored);
            if (col != null && CustomUnboundColumnData != null)
            {
                var e = new CustomColumnDataEventArgs(col, baseList?.IndexOf(row) ?? -1, row, stored, true);
                CustomUnboundColumnData(this, e);
                return e.Value;
            }
            return stored;
        }

        /// <summary>Rows shown: group rows and the data rows of expanded groups (all data rows when not grouped).</summary>
        public int RowCount { get { EnsureRows(); return visibleRows?.Count ?? rows.Count; } }
        public int DataRowCount { get { EnsureRows(); return rows.Count; } }
        public bool IsDataRow(int rowHandle) => rowHandle >= 0 && rowHandle < DataRowCount;
        public bool IsValidRowHandle(int rowHandle) => IsDataRow(rowHandle) || IsGroupRow(rowHandle);
        public bool IsNewItemRow(int rowHandle) => rowHandle == GridControl.NewItemRowHandle;
        public int GetVisibleIndex(int rowHandle) { EnsureRows(); return visibleRows != null ? visibleRows.IndexOf(rowHandle) : (IsDataRow(rowHandle) ? rowHandle : -1); }
        public int GetVisibleRowHandle(int rowVisibleIndex)
        {
            EnsureRows();
            if (visibleRows != null) return rowVisibleIndex >= 0 && rowVisibleIndex < visibleRows.Count ? visibleRows[rowVisibleIndex] : GridControl.InvalidRowHandle;
            return IsDataRow(rowVisibleIndex) ? rowVisibleIndex : GridControl.InvalidRowHandle;
        }
        public int GetDataSourceRowIndex(int rowHandle) => IsDataRow(rowHandle) && baseList != null ? baseList.IndexOf(rows[rowHandle]) : -1;
        public int GetRowHandle(int dataSourceIndex)
        {
            if (baseList == null || dataSourceIndex < 0 || dataSourceIndex >= baseList.Count) return GridControl.InvalidRowHandle;
            EnsureRows();
            int i = IndexOfRow(Key(baseList[dataSourceIndex]));
            return i >= 0 ? i : GridControl.InvalidRowHandle;
        }
        public object GetRow(int rowHandle) { EnsureRows(); return rowHandle == GridControl.NewItemRowHandle ? newItem : rowHandle >= 0 && rowHandle < rows.Count ? rows[rowHandle] : null; }
        public DataRow GetDataRow(int rowHandle) => (GetRow(rowHandle) as DataRowView)?.Row;
        public object GetFocusedRow() => GetRow(FocusedRowHandle);
        public override DataRow GetFocusedDataRow() => GetDataRow(FocusedRowHandle);

        public object GetRowCellValue(int rowHandle, string fieldName) { var r = GetRow(rowHandle); return r == null ? null : GetValue(r, fieldName); }
        public object GetRowCellValue(int rowHandle, GridColumn column) => column == null ? null : GetRowCellValue(rowHandle, column.FieldName);
        public object GetFocusedRowCellValue(string fieldName) => GetRowCellValue(FocusedRowHandle, fieldName);
        public object GetFocusedRowCellValue(GridColumn column) => GetRowCellValue(FocusedRowHandle, column);
        public string GetRowCellDisplayText(int rowHandle, string fieldName) => GetRowCellDisplayText(rowHandle, Columns.ColumnByFieldName(fieldName));
        public string GetRowCellDisplayText(int rowHandle, GridColumn column)
        {
            if (column == null) return "";
            object v = GetRowCellValue(rowHandle, column);
            var edit = CellEditor(rowHandle, column);
            string text = column.DisplayFormat.FormatType == FormatType.None && edit != null
                ? edit.GetDisplayText(v) : column.DisplayFormat.GetDisplayText(v);
            if (CustomColumnDisplayText != null)
            {
                var e = new CustomColumnDisplayTextEventArgs(column, v, text, GetDataSourceRowIndex(rowHandle));
                CustomColumnDisplayText(this, e);
                text = e.DisplayText;
            }
            return text;
        }
        public string GetFocusedDisplayText() => GetRowCellDisplayText(FocusedRowHandle, FocusedColumn);

        public void SetRowCellValue(int rowHandle, string fieldName, object value) => SetRowCellValue(rowHandle, Columns.ColumnByFieldName(fieldName), value, fieldName);
        public void SetRowCellValue(int rowHandle, GridColumn column, object value) => SetRowCellValue(rowHandle, column, value, column?.FieldName);
        public void SetFocusedRowCellValue(string fieldName, object value) => SetRowCellValue(FocusedRowHandle, fieldName, value);
        public void SetFocusedRowCellValue(GridColumn column, object value) => SetRowCellValue(FocusedRowHandle, column, value);
        void SetRowCellValue(int rowHandle, GridColumn column, object value, string field)
        {
            if (IsNewItemRow(rowHandle)) BeginNewItem();
            object row = GetRow(rowHandle);
            if (row == null || string.IsNullOrEmpty(field)) return;
            if (value == null) value = DBNull.Value;
            if (row is DataRowView v && v.Row.Table.Columns.Contains(field))
            {
                var dc = v.Row.Table.Columns[field];
                object cv = value;
                if (!(cv is DBNull) && cv.GetType() != dc.DataType)
                {
                    if (cv is string s && s.Length == 0) cv = DBNull.Value;
                    else try { cv = Convert.ChangeType(cv, dc.DataType); } catch (Exception) { }
                }
                v.Row[field] = cv;
            }
            else
            {
                var p = row is DataRowView ? null : TypeDescriptor.GetProperties(row)[field];
                if (p != null && !p.IsReadOnly) p.SetValue(row, value is DBNull ? null : value);
                else
                {
                    if (!unboundValues.TryGetValue(Key(row), out var d)) unboundValues[Key(row)] = d = new Dictionary<string, object>();
                    d[field] = value;
                    if (column != null) CustomUnboundColumnData?.Invoke(this, new CustomColumnDataEventArgs(column, baseList?.IndexOf(row) ?? -1, row, value, false));
                }
            }
            CellValueChanged?.Invoke(this, new CellValueChangedEventArgs(rowHandle, column, value));
            GridControl?.RequestSync();
        }

        // ---------- filter ----------
        /// <summary>The whole filter: the set criteria and every column filter, joined by And.</summary>
        public string ActiveFilterString
        {
            get
            {
                var parts = new[] { activeFilter }.Concat(ActiveFilter.ColumnFilters.Select(f => f.FilterString)).Where(f => !string.IsNullOrWhiteSpace(f)).ToList();
                return parts.Count == 1 ? parts[0] : string.Join(" And ", parts.Select(p => "(" + p + ")"));
            }
            set { activeFilter = value ?? ""; ActiveFilter.ClearColumns(); OnFilterChanged(); }
        }
        public ViewFilter ActiveFilter { get; }
        internal void OnFilterChanged() { dirty = true; ColumnFilterChanged?.Invoke(this, EventArgs.Empty); GridControl?.RequestSync(); }
        public void ClearColumnsFilter() => ActiveFilterString = "";

        // ---------- focus ----------
        public override int FocusedRowHandle
        {
            get { EnsureRows(); return focusedRowHandle; }
            set { EnsureRows(); SetFocus(value, false); GridControl?.RequestSync(); }
        }
        internal void SetFocus(int handle, bool force)
        {
            int prev = focusedRowHandle;
            if (handle != GridControl.InvalidRowHandle && handle != GridControl.NewItemRowHandle && !IsGroupRow(handle))
                handle = rows.Count == 0 ? GridControl.InvalidRowHandle : Math.Max(0, Math.Min(handle, rows.Count - 1));
            if (handle == prev && !force) return;
            focusedRowHandle = handle;
            focusedRow = handle >= 0 ? Key(rows[handle]) : null;
            if (SelectsWithFocus && focusedRow != null) { selected.Clear(); selected.Add(focusedRow); }
            FocusedRowChanged?.Invoke(this, new FocusedRowChangedEventArgs(prev, handle));
        }
        bool IsMultiSelect => this is GridView g && g.OptionsSelection.MultiSelect;
        bool SelectsWithFocus => !(this is GridView g && g.OptionsSelection.MultiSelect && g.OptionsSelection.MultiSelectMode == GridMultiSelectMode.CheckBoxRowSelect);
        public GridColumn FocusedColumn
        {
            get => focusedColumn ?? VisibleColumns.FirstOrDefault();
            set { var prev = focusedColumn; focusedColumn = value; if (prev != value) FocusedColumnChanged?.Invoke(this, new FocusedColumnChangedEventArgs(prev, value)); }
        }
        public object FocusedValue => GetRowCellValue(FocusedRowHandle, FocusedColumn);
        public void MoveFirst() => FocusedRowHandle = 0;
        public void MoveLast() => FocusedRowHandle = DataRowCount - 1;
        public void MoveLastVisible() => FocusedRowHandle = GetVisibleRowHandle(RowCount - 1);
        public void MoveNext() => FocusedRowHandle = FocusedRowHandle + 1;
        public void MovePrev() => FocusedRowHandle = Math.Max(0, FocusedRowHandle - 1);

        // ---------- selection ----------
        public int SelectedRowsCount => GetSelectedRows().Length;
        public int[] GetSelectedRows()
        {
            EnsureRows();
            if (!IsMultiSelect) return focusedRowHandle >= 0 ? new[] { focusedRowHandle } : new int[0];
            return selected.Select(IndexOfRow).Where(i => i >= 0).OrderBy(i => i).ToArray();
        }
        public bool IsRowSelected(int rowHandle)
        {
            EnsureRows();
            if (!IsMultiSelect) return rowHandle >= 0 && rowHandle == focusedRowHandle;
            return rowHandle >= 0 && rowHandle < rows.Count && selected.Contains(Key(rows[rowHandle]));
        }
        public void SelectRow(int rowHandle)
        {
            EnsureRows();
            if (rowHandle < 0 || rowHandle >= rows.Count) return;
            if (!IsMultiSelect) { FocusedRowHandle = rowHandle; return; }
            var k = Key(rows[rowHandle]);
            if (!selected.Contains(k)) { selected.Add(k); RaiseSelectionChanged(); }
        }
        public void UnselectRow(int rowHandle)
        {
            EnsureRows();
            if (rowHandle < 0 || rowHandle >= rows.Count) return;
            if (selected.Remove(Key(rows[rowHandle]))) RaiseSelectionChanged();
        }
        public void SelectAll() { EnsureRows(); selected.Clear(); selected.AddRange(rows.Select(Key)); RaiseSelectionChanged(); }
        public void ClearSelection() { selected.Clear(); RaiseSelectionChanged(); }
        public void SelectRange(int startRowHandle, int endRowHandle)
        {
            for (int i = Math.Min(startRowHandle, endRowHandle); i <= Math.Max(startRowHandle, endRowHandle); i++) SelectRow(i);
        }
        internal void RaiseSelectionChanged() { SelectionChanged?.Invoke(this, new DevExpress.Data.SelectionChangedEventArgs()); GridControl?.RequestSync(); }

        // ---------- editing ----------
        public bool IsEditable(GridColumn column) => !(this is GridView g && !g.OptionsBehavior.Editable) && column != null
            && column.OptionsColumn.AllowEdit && !column.OptionsColumn.ReadOnly && !(this is GridView g2 && g2.OptionsBehavior.ReadOnly);
        internal bool RaiseShowingEditor()
        {
            var e = new CancelEventArgs();
            ShowingEditor?.Invoke(this, e);
            return !e.Cancel;
        }
        internal void RaiseButtonClick(int rowHandle, GridColumn column)
        {
            if (column?.ColumnEdit is RepositoryItemButtonEdit b)
                b.RaiseButtonClick(GridControl, b.Buttons.Count > 0 ? b.Buttons[0] : new DevExpress.XtraEditors.Controls.EditorButton());
        }

        public override void RefreshData() { dirty = true; GridControl?.RequestSync(); }
        /// <summary>
        /// The row handle is ignored here, so the whole grid is asked to sync. DevExpress refreshes
        /// just the given row.
        /// </summary>
        public void RefreshRow(int rowHandle) => GridControl?.RequestSync();
        public void LayoutChanged() => GridControl?.RequestSync(true);
        /// <summary>
        /// Does nothing in this stub, so changes made before EndUpdate are not held back.
        /// DevExpress locks the view's updates until the matching EndUpdate, and here EndUpdate
        /// only requests a full sync.
        /// </summary>
        public void BeginUpdate() { }
        public void EndUpdate() { GridControl?.RequestSync(true); }
        /// <summary>
        /// Does nothing in this stub; EndDataUpdate only calls RefreshData. DevExpress holds back
        /// data-driven updates between BeginDataUpdate and EndDataUpdate.
        /// </summary>
        public void BeginDataUpdate() { }
        public void EndDataUpdate() { RefreshData(); }

        // ---------- appearance from rules and events ----------
        internal AppearanceObject GetCellAppearance(int rowHandle, GridColumn column)
        {
            var app = new AppearanceObject();
            app.Assign(column.AppearanceCell);
            foreach (var rule in FormatRules)
            {
                if (!rule.Enabled || !(rule.Rule is FormatConditionRuleValue rv)) continue;
                if (rule.ColumnApplyTo != null && rule.ColumnApplyTo != column && !rule.ApplyToRow) continue;
                if (rule.ColumnApplyTo == null && rule.Column != null && rule.Column != column && !rule.ApplyToRow) continue;
                bool hit = rv.Condition == DevExpress.XtraEditors.FormatCondition.Expression
                    ? RowMatches(rowHandle, rv.Expression)
                    : rv.MatchesValue(GetRowCellValue(rowHandle, rule.Column ?? column));
                if (hit) Apply(app, rv.Appearance);
            }
            foreach (var fc in FormatConditions)
            {
                if (!fc.Enabled || (!fc.ApplyToRow && fc.Column != null && fc.Column != column)) continue;
                bool hit = fc.Condition == FormatConditionEnum.Expression ? RowMatches(rowHandle, fc.Expression)
                    : new FormatConditionRuleValue { Condition = (DevExpress.XtraEditors.FormatCondition)(int)fc.Condition, Value1 = fc.Value1, Value2 = fc.Value2 }
                        .MatchesValue(GetRowCellValue(rowHandle, fc.Column ?? column));
                if (hit) Apply(app, fc.Appearance);
            }
            OnCellStyle(rowHandle, column, app);
            return app;
        }
        internal virtual void OnCellStyle(int rowHandle, GridColumn column, AppearanceObject app) { }
        internal static void Apply(AppearanceObject to, AppearanceObject from)
        {
            if (from.Options.UseBackColor || !from.BackColor.IsEmpty) to.BackColor = from.BackColor;
            if (from.Options.UseForeColor || !from.ForeColor.IsEmpty) to.ForeColor = from.ForeColor;
            if (from.HasFont) to.Font = from.Font;
            if (from.FontStyleDelta != FontStyle.Regular) to.FontStyleDelta |= from.FontStyleDelta;
        }

        /// <summary>Whether a row meets a criteria expression.</summary>
        public bool RowMatches(int rowHandle, string criteria)
        {
            var r = GetDataRow(rowHandle);
            if (r == null || string.IsNullOrEmpty(criteria)) return false;
            try { using (var dv = new DataView(r.Table, CriteriaToRowFilter.Translate(criteria), "", DataViewRowState.CurrentRows)) return dv.Cast<DataRowView>().Any(x => x.Row == r); }
            catch (Exception) { return false; }
        }

        public event FocusedRowChangedEventHandler FocusedRowChanged;
        public event FocusedColumnChangedEventHandler FocusedColumnChanged;
        public event CellValueChangedEventHandler CellValueChanged;
        public event CellValueChangedEventHandler CellValueChanging;
        public event CustomColumnDisplayTextEventHandler CustomColumnDisplayText;
        internal CustomColumnDisplayTextEventHandler CustomColumnDisplayTextHandlers => CustomColumnDisplayText;
        public event CustomColumnDataEventHandler CustomUnboundColumnData;
        public event CancelEventHandler ShowingEditor;
        public event EventHandler ShownEditor;
        public event DevExpress.Data.SelectionChangedEventHandler SelectionChanged;
        public event EventHandler ColumnFilterChanged;
        public event ValidateRowEventHandler ValidateRow;
        public event InitNewRowEventHandler InitNewRow;
        internal void RaiseCellValueChanging(int h, GridColumn c, object v) => CellValueChanging?.Invoke(this, new CellValueChangedEventArgs(h, c, v));
        internal bool RaiseValidateRow(int h) => RaiseValidateRow(h, out _);
        internal bool RaiseValidateRow(int h, out string error)
        {
            error = "";
            if (ValidateRow == null) return true;
            var e = new ValidateRowEventArgs(h, GetRow(h));
            ValidateRow(this, e);
            error = e.ErrorText;
            return e.Valid;
        }
        internal bool UpdateCurrentRowAt(int h, out string error)
        {
            error = "";
            if (IsNewItemRow(h) && newItem == null) return true;
            if (!RaiseValidateRow(h, out error)) return false;
            object row = GetRow(h);
            if (IsNewItemRow(h))
            {
                newItem = null;
                (row as IEditableObject)?.EndEdit(); // a row still detached joins its table
                OnDataChanged();
                EnsureRows();
                int committed = IndexOfRow(Key(row));
                if (committed >= 0) SetFocus(committed, true);
            }
            else GetDataRow(h)?.EndEdit();
            RowUpdated?.Invoke(this, new RowObjectEventArgs(h, row));
            return true;
        }
        public event DevExpress.XtraEditors.Controls.BaseContainerValidateEditorEventHandler ValidatingEditor;
        internal void RaiseValidatingEditor(DevExpress.XtraEditors.Controls.BaseContainerValidateEditorEventArgs e) => ValidatingEditor?.Invoke(this, e);
        internal void RaiseInitNewRow(int h) => InitNewRow?.Invoke(this, new InitNewRowEventArgs(h));

        // ---------- the new-item row: an empty row where the user types a new entry ----------
        object newItem;
        /// <summary>Whether the view shows the new-item row (its NewItemRowPosition, a list that can add rows).</summary>
        internal NewItemRowPosition NewItemRowShown => this is GridView g && baseList is IBindingList b && b.AllowNew && IsEditableView ? g.OptionsView.NewItemRowPosition : NewItemRowPosition.None;
        bool IsEditableView => !(this is GridView g && (!g.OptionsBehavior.Editable || g.OptionsBehavior.ReadOnly));
        /// <summary>The first value typed into the new-item row starts a row (detached until committed) and raises InitNewRow.</summary>
        internal void BeginNewItem()
        {
            if (newItem != null || NewItemRowShown == NewItemRowPosition.None) return;
            newItem = ((IBindingList)baseList).AddNew();
            RaiseInitNewRow(GridControl.NewItemRowHandle);
        }
        /// <summary>Escape on the new-item row drops what was typed there.</summary>
        internal void CancelNewItem()
        {
            var item = newItem;
            newItem = null;
            if (item is DataRowView v && v.Row.RowState != DataRowState.Detached) v.EndEdit(); // the code has already added it to its table
            else (item as IEditableObject)?.CancelEdit();
            OnDataChanged();
        }
        internal void RaiseShownEditor() => ShownEditor?.Invoke(this, EventArgs.Empty);
    }

    public partial class FocusedRowChangedEventArgs : EventArgs
    {
        public FocusedRowChangedEventArgs(int prevFocusedRowHandle, int focusedRowHandle) { PrevFocusedRowHandle = prevFocusedRowHandle; FocusedRowHandle = focusedRowHandle; }
        public int PrevFocusedRowHandle { get; }
        public int FocusedRowHandle { get; }
    }
    public delegate void FocusedRowChangedEventHandler(object sender, FocusedRowChangedEventArgs e);

    public partial class FocusedColumnChangedEventArgs : EventArgs
    {
        public FocusedColumnChangedEventArgs(GridColumn prevFocusedColumn, GridColumn focusedColumn) { PrevFocusedColumn = prevFocusedColumn; FocusedColumn = focusedColumn; }
        public GridColumn PrevFocusedColumn { get; }
        public GridColumn FocusedColumn { get; }
    }
    public delegate void FocusedColumnChangedEventHandler(object sender, FocusedColumnChangedEventArgs e);

    public partial class CellValueChangedEventArgs : EventArgs
    {
        public CellValueChangedEventArgs(int rowHandle, GridColumn column, object value) { RowHandle = rowHandle; Column = column; Value = value; }
        public int RowHandle { get; }
        public GridColumn Column { get; }
        public object Value { get; }
    }
    public delegate void CellValueChangedEventHandler(object sender, CellValueChangedEventArgs e);

    public partial class CustomColumnDisplayTextEventArgs : EventArgs
    {
        public CustomColumnDisplayTextEventArgs(GridColumn column, object value, string displayText, int listSourceRowIndex)
        { Column = column; Value = value; DisplayText = displayText; ListSourceRowIndex = listSourceRowIndex; }
        public GridColumn Column { get; }
        public object Value { get; }
        public string DisplayText { get; set; }
        public int ListSourceRowIndex { get; }
        public int GroupRowHandle { get; set; } = GridControl.InvalidRowHandle;
        public bool IsForGroupRow => GroupRowHandle != GridControl.InvalidRowHandle;
    }
    public delegate void CustomColumnDisplayTextEventHandler(object sender, CustomColumnDisplayTextEventArgs e);

    public partial class ValidateRowEventArgs : EventArgs
    {
        public ValidateRowEventArgs(int rowHandle, object row) { RowHandle = rowHandle; Row = row; }
        public int RowHandle { get; }
        public object Row { get; }
        public bool Valid { get; set; } = true;
        public string ErrorText { get; set; } = "";
    }
    public delegate void ValidateRowEventHandler(object sender, ValidateRowEventArgs e);

}

namespace DevExpress.XtraGrid.Views.Base
{
    public partial class CustomColumnDataEventArgs : EventArgs
    {
        public CustomColumnDataEventArgs(GridColumn column, int listSourceRowIndex, object row, object value, bool isGetData)
        { Column = column; ListSourceRowIndex = listSourceRowIndex; Row = row; Value = value; IsGetData = isGetData; }
        public GridColumn Column { get; }
        public int ListSourceRowIndex { get; }
        public object Row { get; }
        public object Value { get; set; }
        public bool IsGetData { get; }
        public bool IsSetData => !IsGetData;
    }
    public delegate void CustomColumnDataEventHandler(object sender, CustomColumnDataEventArgs e);

    public partial class RowCellCustomDrawEventArgs : EventArgs
    {
        public RowCellCustomDrawEventArgs(int rowHandle, GridColumn column, Graphics graphics, Rectangle bounds, AppearanceObject appearance, object cellValue, string displayText)
        { RowHandle = rowHandle; Column = column; Graphics = graphics; Bounds = bounds; Appearance = appearance; CellValue = cellValue; DisplayText = displayText; }
        public int RowHandle { get; }
        public GridColumn Column { get; }
        public Graphics Graphics { get; }
        /// <summary>
        /// Each read wraps Graphics in a new GraphicsCache. DevExpress hands out the cache the grid
        /// is painting with.
        /// </summary>
        public DevExpress.Utils.Drawing.GraphicsCache Cache => new DevExpress.Utils.Drawing.GraphicsCache(Graphics);
        public object Cell { get; internal set; }
        public Rectangle Bounds { get; }
        public AppearanceObject Appearance { get; }
        public object CellValue { get; }
        public string DisplayText { get; set; }
        public bool Handled { get; set; }
    }
    public delegate void RowCellCustomDrawEventHandler(object sender, RowCellCustomDrawEventArgs e);
}

namespace DevExpress.XtraGrid.Views.Grid
{
    using DevExpress.XtraGrid.Views.Base;

    public enum GridMultiSelectMode { RowSelect, CellSelect, CheckBoxRowSelect }
    public enum DrawFocusRectStyle { None, CellFocus, RowFocus, RowFullFocus }
    public enum NewItemRowPosition { None, Top, Bottom }
    public enum GroupFooterShowMode { Hidden, VisibleIfExpanded, VisibleAlways }

    public partial class GridOptionsPrint
    {
        public bool AutoWidth { get; set; } = true;
        public bool EnableAppearanceEvenRow { get; set; }
        public bool EnableAppearanceOddRow { get; set; }
        public bool ExpandAllDetails { get; set; }
        public bool ExpandAllGroups { get; set; } = true;
        public bool PrintDetails { get; set; }
        public bool PrintFooter { get; set; } = true;
        public bool PrintGroupFooter { get; set; } = true;
        public bool PrintHeader { get; set; } = true;
        public bool ShowPrintExportProgress { get; set; }
        public bool SplitCellPreviewAcrossPages { get; set; }
        public bool UsePrintStyles { get; set; } = true;
        public bool PrintBandHeader { get; set; } = true;
        public bool PrintFilterInfo { get; set; }
        public bool PrintHorzLines { get; set; } = true;
        public bool PrintVertLines { get; set; } = true;
        public bool PrintSelectedRowsOnly { get; set; }
    }
    public partial class GridOptionsDetail
    {
        public bool AllowExpandEmptyDetails { get; set; }
        public bool AllowZoomDetail { get; set; } = true;
        public bool EnableMasterViewMode { get; set; } = true;
        public bool ShowDetailTabs { get; set; } = true;
        public bool SmartDetailExpand { get; set; } = true;
        public DetailExpandButtonMode SmartDetailExpandButtonMode { get; set; }
    }
    public partial class GridOptionsNavigation
    {
        public bool AutoFocusNewRow { get; set; }
        public bool EnterMoveNextColumn { get; set; }
    }
    public partial class GridOptionsCustomization
    {
        public bool AllowBandMoving { get; set; } = true;
        public bool AllowBandResizing { get; set; } = true;
        public bool AllowColumnMoving { get; set; } = true;
        public bool AllowColumnResizing { get; set; } = true;
        public bool AllowFilter { get; set; } = true;
        public bool AllowGroup { get; set; } = true;
        public bool AllowRowSizing { get; set; }
        public bool AllowSort { get; set; } = true;
    }
    public partial class GridOptionsFilter
    {
        public bool AllowFilterEditor { get; set; } = true;
        public bool FilterEditorUseMenuForOperandsAndOperators { get; set; }
    }
    public partial class GridOptionsFind
    {
        public string FindFilterColumns { get; set; } = "*";
    }

    /// <summary>The named appearances of a grid view's parts.</summary>
    public partial class GridViewAppearances : IEnumerable<AppearanceObject>
    {
        public IEnumerator<AppearanceObject> GetEnumerator() => GetType().GetProperties().Where(p => p.PropertyType == typeof(AppearanceObject)).Select(p => (AppearanceObject)p.GetValue(this)).GetEnumerator();
        System.Collections.IEnumerator System.Collections.IEnumerable.GetEnumerator() => GetEnumerator();
        public AppearanceObject BandPanel { get; } = new AppearanceObject();
        public AppearanceObject BandPanelBackground { get; } = new AppearanceObject();
        public AppearanceObject ColumnFilterButton { get; } = new AppearanceObject();
        public AppearanceObject ColumnFilterButtonActive { get; } = new AppearanceObject();
        public AppearanceObject Empty { get; } = new AppearanceObject();
        public AppearanceObject EvenRow { get; } = new AppearanceObject();
        public AppearanceObject FilterCloseButton { get; } = new AppearanceObject();
        public AppearanceObject FilterPanel { get; } = new AppearanceObject();
        public AppearanceObject FixedLine { get; } = new AppearanceObject();
        public AppearanceObject FocusedCell { get; } = new AppearanceObject();
        public AppearanceObject FocusedRow { get; } = new AppearanceObject();
        public AppearanceObject FooterPanel { get; } = new AppearanceObject();
        public AppearanceObject GroupButton { get; } = new AppearanceObject();
        public AppearanceObject GroupFooter { get; } = new AppearanceObject();
        public AppearanceObject GroupPanel { get; } = new AppearanceObject();
        public AppearanceObject GroupRow { get; } = new AppearanceObject();
        public AppearanceObject HeaderPanel { get; } = new AppearanceObject();
        public AppearanceObject HeaderPanelBackground { get; } = new AppearanceObject();
        public AppearanceObject HideSelectionRow { get; } = new AppearanceObject();
        public AppearanceObject HorzLine { get; } = new AppearanceObject();
        public AppearanceObject OddRow { get; } = new AppearanceObject();
        public AppearanceObject Preview { get; } = new AppearanceObject();
        public AppearanceObject Row { get; } = new AppearanceObject();
        public AppearanceObject RowSeparator { get; } = new AppearanceObject();
        public AppearanceObject SelectedRow { get; } = new AppearanceObject();
        public AppearanceObject TopNewRow { get; } = new AppearanceObject();
        public AppearanceObject VertLine { get; } = new AppearanceObject();
        public AppearanceObject ViewCaption { get; } = new AppearanceObject();
        public void BeginUpdate() { }
        public void EndUpdate() { }
    }
    public partial class GridViewPrintAppearances
    {
        public AppearanceObject BandPanel { get; } = new AppearanceObject();
        public AppearanceObject EvenRow { get; } = new AppearanceObject();
        public AppearanceObject FooterPanel { get; } = new AppearanceObject();
        public AppearanceObject GroupFooter { get; } = new AppearanceObject();
        public AppearanceObject GroupRow { get; } = new AppearanceObject();
        public AppearanceObject HeaderPanel { get; } = new AppearanceObject();
        public AppearanceObject Lines { get; } = new AppearanceObject();
        public AppearanceObject OddRow { get; } = new AppearanceObject();
        public AppearanceObject Preview { get; } = new AppearanceObject();
        public AppearanceObject Row { get; } = new AppearanceObject();
    }

    public partial class GridOptionsView
    {
        public bool AllowCellMerge { get; set; }
        public bool AllowHtmlDrawHeaders { get; set; }
        public bool AutoCalcPreviewLineCount { get; set; }
        public DefaultBoolean ColumnHeaderAutoHeight { get; set; }
        public GroupFooterShowMode GroupFooterShowMode { get; set; }
        public bool ShowDetailButtons { get; set; } = true;
        public bool ShowGroupExpandCollapseButtons { get; set; } = true;
        public bool ShowBands { get; set; } = true;

        public bool ShowGroupPanel { get; set; } = true;
        public bool ShowAutoFilterRow { get; set; }
        public bool ShowFooter { get; set; }
        public bool ShowIndicator { get; set; } = true;
        public bool ShowColumnHeaders { get; set; } = true;
        public bool ColumnAutoWidth { get; set; } = true;
        public bool RowAutoHeight { get; set; }
        public bool ShowGroupedColumns { get; set; }
        public bool EnableAppearanceEvenRow { get; set; }
        public bool EnableAppearanceOddRow { get; set; }
        public ShowFilterPanelMode ShowFilterPanelMode { get; set; }
        public NewItemRowPosition NewItemRowPosition { get; set; }
    }

    public partial class GridOptionsSelection
    {
        public DefaultBoolean ShowCheckBoxSelectorInColumnHeader { get; set; }
        public DefaultBoolean ShowCheckBoxSelectorInGroupRow { get; set; }
        public bool MultiSelect { get; set; }
        public GridMultiSelectMode MultiSelectMode { get; set; }
        public bool EnableAppearanceFocusedCell { get; set; } = true;
        public bool EnableAppearanceFocusedRow { get; set; } = true;
        public bool EnableAppearanceHideSelection { get; set; } = true;
    }

    public enum DetailExpandButtonMode { Default, AlwaysEnabled, CheckAllDetails, CheckDefaultDetail }
    public partial class GridOptionsMenu
    {
        public bool EnableColumnMenu { get; set; } = true;
        public bool EnableGroupPanelMenu { get; set; } = true;
        public bool EnableFooterMenu { get; set; } = true;
        public bool EnableGroupRowMenu { get; set; }
        public bool ShowAutoFilterRowItem { get; set; } = true;
    }
    public partial class GridOptionsBehavior
    {
        public DefaultBoolean AllowAddRows { get; set; }
        public DefaultBoolean AllowDeleteRows { get; set; }
        public DefaultBoolean AllowFixedGroups { get; set; }
        public bool AutoExpandAllGroups { get; set; }
        public EditorShowMode EditorShowMode { get; set; }
        public bool KeepFocusedRowOnUpdate { get; set; } = true;
        public bool SummariesIgnoreNullValues { get; set; }
        public bool Editable { get; set; } = true;
        public bool ReadOnly { get; set; }
        public bool AutoPopulateColumns { get; set; } = true;
    }

    /// <summary>The plain table view of a grid.</summary>
    public partial class GridView : ColumnView
    {
        int groupCount;
        public GridView() { InitInfo(); }
        public GridView(GridControl ownerGrid) : base(ownerGrid) { InitInfo(); }
        protected override string ViewName => "GridView";
        public GridOptionsView OptionsView { get; } = new GridOptionsView();
        public GridOptionsSelection OptionsSelection { get; } = new GridOptionsSelection();
        public GridOptionsBehavior OptionsBehavior { get; } = new GridOptionsBehavior();
        public GridOptionsPrint OptionsPrint { get; } = new GridOptionsPrint();
        public GridOptionsDetail OptionsDetail { get; } = new GridOptionsDetail();
        public GridOptionsNavigation OptionsNavigation { get; } = new GridOptionsNavigation();
        public GridOptionsCustomization OptionsCustomization { get; } = new GridOptionsCustomization();
        public GridOptionsFilter OptionsFilter { get; } = new GridOptionsFilter();
        public GridOptionsFind OptionsFind { get; } = new GridOptionsFind();
        public GridOptionsMenu OptionsMenu { get; } = new GridOptionsMenu();
        public GridViewAppearances PaintAppearance => Appearance;
        public GridViewAppearances Appearance { get; } = new GridViewAppearances();
        public GridViewPrintAppearances AppearancePrint { get; } = new GridViewPrintAppearances();
        public DrawFocusRectStyle FocusRectStyle { get; set; }
        public string GroupFormat { get; set; } = "";
        internal override bool AutoExpandGroups => OptionsBehavior.AutoExpandAllGroups;
        public int GroupCount
        {
            get => groupCount;
            set { groupCount = value; ApplyGroupCount(); }
        }
        internal override void ApplyGroupCount()
        {
            var sorted = Columns.Where(c => c.SortOrder != ColumnSortOrder.None).OrderBy(c => c.SortIndex).ToList();
            for (int i = 0; i < sorted.Count; i++) sorted[i].GroupIndex = i < groupCount ? i : -1;
            base.ApplyGroupCount();
        }

        public event RowCellStyleEventHandler RowCellStyle;
        public event RowCellCustomDrawEventHandler CustomDrawCell;
        internal bool HasCustomDrawCell => CustomDrawCell != null;
        internal override void OnCellStyle(int rowHandle, GridColumn column, AppearanceObject app)
        {
            RowStyle?.Invoke(this, new RowStyleEventArgs(rowHandle, app));
            RowCellStyle?.Invoke(this, new RowCellStyleEventArgs(rowHandle, column, app, GetRowCellValue(rowHandle, column)));
        }
        internal bool RaiseCustomDrawCell(int rowHandle, GridColumn column, Graphics g, Rectangle bounds, AppearanceObject app, string text)
        {
            var e = new RowCellCustomDrawEventArgs(rowHandle, column, g, bounds, app, GetRowCellValue(rowHandle, column), text);
            e.Cell = new DevExpress.XtraGrid.Views.Grid.ViewInfo.GridCellInfo(new DevExpress.XtraGrid.Views.Grid.ViewInfo.GridDataRowInfo(rowHandle, GetRowLevel(rowHandle)), column) { Bounds = bounds, CellValue = e.CellValue, DisplayText = text };
            CustomDrawCell?.Invoke(this, e);
            return e.Handled;
        }
    }

    public partial class RowCellStyleEventArgs : EventArgs
    {
        public RowCellStyleEventArgs(int rowHandle, GridColumn column, AppearanceObject appearance, object cellValue)
        { RowHandle = rowHandle; Column = column; Appearance = appearance; CellValue = cellValue; }
        public int RowHandle { get; }
        public GridColumn Column { get; }
        public AppearanceObject Appearance { get; }
        public object CellValue { get; }
    }
    public delegate void RowCellStyleEventHandler(object sender, RowCellStyleEventArgs e);

    public partial class InitNewRowEventArgs : EventArgs
    {
        public InitNewRowEventArgs(int rowHandle) { RowHandle = rowHandle; }
        public int RowHandle { get; }
    }
    public delegate void InitNewRowEventHandler(object sender, InitNewRowEventArgs e);

}

namespace DevExpress.XtraGrid.Views.Base
{
    public enum ScrollVisibility { Never, Always, Auto }
}

namespace DevExpress.XtraGrid.Views.Grid
{
    public enum ScrollStyleFlags { None = 0, LiveVertScroll = 1, LiveHorzScroll = 2 }
}

namespace DevExpress.XtraGrid.Views.Base
{
    using System.Windows.Forms;
    using DevExpress.XtraEditors;

    public partial class BaseView
    {
        public int SourceRowHandle { get; internal set; } = GridControl.InvalidRowHandle;
        public string ViewCaption { get; set; } = "";
        public bool IsEditing => ActiveEditor != null;
        /// <summary>The editor open in a cell: the hosted grid's editing control, when it is one of ours; else null.</summary>
        public virtual BaseEdit ActiveEditor
        {
            get
            {
                var ec = GridControl?.Grid.EditingControl;
                return ec == null ? null : (cellEditor != null && cellEditor.Target == ec ? cellEditor : (cellEditor = new CellEditorProxy(ec)));
            }
        }
        CellEditorProxy cellEditor;

        /// <summary>The open cell editor seen as an editor: its text and value are the grid editing control's.</summary>
        sealed class CellEditorProxy : TextEdit
        {
            public readonly Control Target;
            public CellEditorProxy(Control target) { Target = target; }
            public override string Text { get => Target.Text; set => Target.Text = value; }
            /// <summary>
            /// EditValue here is always the editing control's text, and a value set is stored as
            /// its string form. In DevExpress an editor's EditValue keeps its own type, such as a
            /// date or a number.
            /// </summary>
            public override object EditValue { get => Target.Text; set => Target.Text = Convert.ToString(value); }
        }
        public void Focus() => GridControl?.Grid.Focus();
        public event EventHandler Layout;
        internal void RaiseLayout() => Layout?.Invoke(this, EventArgs.Empty);
    }

    public partial class ColumnView
    {
        public object Images { get; set; }
        public ScrollVisibility HorzScrollVisibility { get; set; } = ScrollVisibility.Auto;
        public ScrollVisibility VertScrollVisibility { get; set; } = ScrollVisibility.Auto;
        public int GetFocusedDataSourceRowIndex() => GetDataSourceRowIndex(FocusedRowHandle);
        public int TopRowIndex
        {
            get { var g = GridControl?.Grid; return g != null && g.FirstDisplayedScrollingRowIndex >= 0 ? Math.Max(0, g.FirstDisplayedScrollingRowIndex - GridControl.TopOffset) : 0; }
            set { var g = GridControl?.Grid; int r = value + (GridControl?.TopOffset ?? 0); if (g != null && value >= 0 && r < g.RowCount) g.FirstDisplayedScrollingRowIndex = r; }
        }
        public bool ShowEditor() { var g = GridControl?.Grid; return g != null && g.CurrentCell != null && g.BeginEdit(true); }
        public void HideEditor() { GridControl?.Grid.CancelEdit(); GridControl?.Grid.EndEdit(); }
        public void CloseEditor() { GridControl?.Grid.EndEdit(); }
        /// <summary>
        /// Always returns true in this stub, even when the edit is not kept. DevExpress returns
        /// false when the editor's value could not be posted, for example when it fails validation.
        /// </summary>
        public bool PostEditor() { GridControl?.Grid.EndEdit(); return true; }
        /// <summary>Ends the edit of the focused row: ValidateRow, then the row's edits are kept.</summary>
        public bool UpdateCurrentRow()
        {
            CloseEditor();
            int h = FocusedRowHandle;
            return !(IsDataRow(h) || IsNewItemRow(h)) || UpdateCurrentRowAt(h, out _);
        }
        public void CancelUpdateCurrentRow() { GridControl?.Grid.CancelEdit(); if (IsNewItemRow(FocusedRowHandle)) CancelNewItem(); else GetDataRow(FocusedRowHandle)?.CancelEdit(); RefreshData(); }
        public event RowObjectEventHandler RowUpdated;
        /// <summary>Deletes the selected data rows from the DataSource.</summary>
        public void DeleteSelectedRows()
        {
            var rs = GetSelectedRows().Where(IsDataRow).Select(GetRow).ToList();
            foreach (var r in rs)
            {
                if (r is System.Data.DataRowView v) v.Row.Delete();
                else if (baseList != null && !baseList.IsReadOnly && !baseList.IsFixedSize) baseList.Remove(r);
            }
            RefreshData();
        }
        public void DeleteRow(int rowHandle)
        {
            var r = GetRow(rowHandle);
            if (r is System.Data.DataRowView v) v.Row.Delete();
            else if (r != null && baseList != null && !baseList.IsFixedSize) baseList.Remove(r);
            RefreshData();
        }
        /// <summary>Adds a new row to the DataSource, focuses it and raises InitNewRow.</summary>
        public void AddNewRow()
        {
            if (newItem != null) UpdateCurrentRowAt(GridControl.NewItemRowHandle, out _);
            if (table != null) { var r = table.NewRow(); table.Rows.Add(r); EnsureRows(); int h = IndexOfRow(r); SetFocus(h, true); RaiseInitNewRow(h); }
            else if (baseList is IBindingList bl && bl.AllowNew) { var o = bl.AddNew(); EnsureRows(); int h = IndexOfRow(o); SetFocus(h, true); RaiseInitNewRow(h); }
            GridControl?.RequestSync();
        }
        public string NewItemRowText { get; set; } = "";
        /// <summary>
        /// Does nothing in this stub, and EndSort just refreshes the data. DevExpress suspends
        /// re-sorting from BeginSort until EndSort.
        /// </summary>
        public void BeginSort() { }
        public void EndSort() { RefreshData(); }
        public void ClearSorting() { foreach (var c in Columns) { c.GroupIndex = -1; c.SortOrder = DevExpress.Data.ColumnSortOrder.None; } RefreshData(); }
        /// <summary>
        /// Each of the four layout methods in this stub has an empty body, so no file or registry
        /// key is written or read. DevExpress saves the view's layout to the registry or an XML
        /// file and restores it from there.
        /// </summary>
        public void SaveLayoutToRegistry(string path) { }
        public void RestoreLayoutFromRegistry(string path) { }
        public void SaveLayoutToXml(string path) { }
        public void RestoreLayoutFromXml(string path) { }
    }
}

namespace DevExpress.XtraGrid.Views.Grid
{
    using DevExpress.XtraGrid.Views.Base;

    public partial class GridView
    {
        public int RowHeight { get; set; } = -1;
        public int GroupRowHeight { get; set; } = -1;
        public int ColumnPanelRowHeight { get; set; } = -1;
        public int FooterPanelHeight { get; set; } = -1;
        public int RowSeparatorHeight { get; set; }
        public int FixedLineWidth { get; set; } = 2;
        public int HorzScrollStep { get; set; } = 3;
        public int IndicatorWidth { get; set; } = -1;
        public int LevelIndent { get; set; } = -1;
        public ScrollStyleFlags ScrollStyle { get; set; }
        public GroupSummarySortInfoCollection GroupSummarySortInfo { get; } = new GroupSummarySortInfoCollection();
    }

    public partial class GroupSummarySortInfo
    {
        public GroupSummarySortInfo(GridSummaryItem item, DevExpress.XtraGrid.Columns.GridColumn groupColumn, DevExpress.Data.ColumnSortOrder sortOrder) { SummaryItem = item; GroupColumn = groupColumn; SortOrder = sortOrder; }
        public GridSummaryItem SummaryItem { get; }
        public DevExpress.XtraGrid.Columns.GridColumn GroupColumn { get; }
        public DevExpress.Data.ColumnSortOrder SortOrder { get; }
    }
    public partial class GroupSummarySortInfoCollection : List<GroupSummarySortInfo>
    {
        public GroupSummarySortInfo Add(GridSummaryItem item, DevExpress.Data.ColumnSortOrder sortOrder, DevExpress.XtraGrid.Columns.GridColumn groupColumn)
        { var i = new GroupSummarySortInfo(item, groupColumn, sortOrder); Add(i); return i; }
        public GroupSummarySortInfo Add(GridSummaryItem item, DevExpress.Data.ColumnSortOrder sortOrder) => Add(item, sortOrder, null);
    }
}

namespace DevExpress.XtraGrid.Views.Grid
{
    using System.Windows.Forms;
    using DevExpress.XtraGrid.Columns;
    using DevExpress.XtraGrid.Views.Base;

    public partial class GridView
    {
        public string GroupPanelText { get; set; } = "";
        public int BandPanelRowHeight { get; set; } = -1;
        public string FindFilterText { get; set; } = "";
        /// <summary>
        /// Always false in this stub. DevExpress reports whether the find panel is shown.
        /// </summary>
        public bool IsFindPanelVisible => false;
        public bool IsVisible => GridControl != null && GridControl.Visible;
        public Padding UserCellPadding { get; set; }
        public int LeftCoord
        {
            get => GridControl?.Grid.HorizontalScrollingOffset ?? 0;
            set { if (GridControl != null) GridControl.Grid.HorizontalScrollingOffset = Math.Max(0, value); }
        }
        // Set through reflection with DoLeftCoordChanged by views kept scrolled together (CGDPlanModule.SetLeftCoord).
        int leftCoord;
        void DoLeftCoordChanged(bool raise) { LeftCoord = leftCoord; if (raise) RaiseLeftCoordChanged(); }
        public bool IsLastRow => FocusedRowHandle == GetVisibleRowHandle(RowCount - 1);
        public GridColumn GetVisibleColumn(int visibleIndex) { var v = VisibleColumns; return visibleIndex >= 0 && visibleIndex < v.Count ? v[visibleIndex] : null; }
        /// <summary>
        /// The column argument is ignored, and the whole hosted grid is invalidated. DevExpress
        /// repaints only that column's header.
        /// </summary>
        public void InvalidateColumnHeader(GridColumn column) => GridControl?.Grid.Invalidate();
        /// <summary>
        /// The argument is ignored in this stub: the grid's edit is always refreshed from the cell.
        /// </summary>
        public void RefreshEditor(bool updateEditorValue) => GridControl?.Grid.RefreshEdit();
        public void ShowEditorByMouse() => ShowEditor();
        public void BeginSummaryUpdate() { }
        public void EndSummaryUpdate() => UpdateTotalSummary();
        /// <summary>
        /// Always an empty string in this stub. DevExpress gives the name of the master-detail
        /// relation at that index.
        /// </summary>
        public string GetRelationName(int rowHandle, int relationIndex) => "";
        /// <summary>
        /// Always null in this stub. DevExpress returns the detail view opened for the row, when
        /// there is one.
        /// </summary>
        public BaseView GetVisibleDetailView(int rowHandle) => null;

        // ---------- cell selection: a selected cell is kept as (row, column) ----------
        readonly HashSet<Tuple<int, GridColumn>> selectedCells = new HashSet<Tuple<int, GridColumn>>();
        public void SelectCell(int rowHandle, GridColumn column) { selectedCells.Add(Tuple.Create(rowHandle, column)); InvalidateRow(rowHandle); }
        public void UnselectCell(int rowHandle, GridColumn column) { selectedCells.Remove(Tuple.Create(rowHandle, column)); InvalidateRow(rowHandle); }
        public void SelectCells(int startRowHandle, GridColumn startColumn, int endRowHandle, GridColumn endColumn)
        {
            var cols = VisibleColumns;
            int c1 = cols.IndexOf(startColumn), c2 = cols.IndexOf(endColumn);
            for (int r = Math.Min(startRowHandle, endRowHandle); r <= Math.Max(startRowHandle, endRowHandle); r++)
                for (int c = Math.Min(c1, c2); c <= Math.Max(c1, c2) && c >= 0; c++) SelectCell(r, cols[c]);
        }
        public GroupFooterShowMode GroupFooterShowMode { get => OptionsView.GroupFooterShowMode; set => OptionsView.GroupFooterShowMode = value; }
        public bool IsCellSelected(int rowHandle, GridColumn column) => selectedCells.Contains(Tuple.Create(rowHandle, column)) || (IsRowSelected(rowHandle) && OptionsSelection.MultiSelectMode != GridMultiSelectMode.CellSelect);

        public void ExportToXls(string filePath) => GridControl?.ExportToXls(filePath);
        public void ExportToXlsx(string filePath) => GridControl?.ExportToXlsx(filePath);
        /// <summary>
        /// The export options are dropped in this stub, so the file is written as the plain
        /// ExportToXlsx call writes it. DevExpress applies the options.
        /// </summary>
        public void ExportToXlsx(string filePath, DevExpress.XtraPrinting.XlsxExportOptions options) => GridControl?.ExportToXlsx(filePath);
        /// <summary>
        /// The options are dropped here as well, unlike DevExpress, which applies them to the XLS
        /// export.
        /// </summary>
        public void ExportToXls(string filePath, DevExpress.XtraPrinting.XlsExportOptions options) => GridControl?.ExportToXls(filePath);
        public void ExportToPdf(string filePath) => GridControl?.ExportToPdf(filePath);
        public void ExportToHtml(string filePath) => GridControl?.ExportToHtml(filePath);
        public void ExportToCsv(string filePath) => GridControl?.ExportToCsv(filePath);
        public void ShowPrintPreview() => GridControl?.ShowPrintPreview();
        public void Print() => GridControl?.Print();
    }
}
