// Stands in for DevExpress.XtraGrid grouping: group rows (negative handles) over the sorted data rows, their children, values and summaries.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using DevExpress.Data;
using DevExpress.XtraGrid.Columns;

namespace DevExpress.XtraGrid.Views.Base
{
    public partial class ColumnView
    {
        sealed class GroupRow
        {
            public int Handle, Level, First, Last, Parent = GridControl.InvalidRowHandle;
            public GridColumn Column;
            public object Value;
            public string Key;
            public List<int> Children = new List<int>();
        }
        readonly Dictionary<int, GroupRow> groups = new Dictionary<int, GroupRow>();
        readonly Dictionary<string, bool> expanded = new Dictionary<string, bool>();
        List<int> visibleRows;

        /// <summary>Columns the view groups by, in group order.</summary>
        public List<GridColumn> GroupedColumns => Columns.Where(c => c.GroupIndex >= 0).OrderBy(c => c.GroupIndex).ToList();
        internal virtual bool AutoExpandGroups => false;

        void BuildGroups()
        {
            groups.Clear();
            var gcols = GroupedColumns;
            if (gcols.Count == 0) { visibleRows = null; return; }
            var top = Group(gcols, 0, 0, rows.Count, GridControl.InvalidRowHandle, "");
            visibleRows = new List<int>();
            foreach (var h in top) AddVisible(h);
        }

        List<int> Group(List<GridColumn> gcols, int level, int from, int to, int parent, string parentKey)
        {
            var result = new List<int>();
            int i = from;
            while (i < to)
            {
                object v = GetValue(rows[i], gcols[level].FieldName);
                int j = i + 1;
                while (j < to && ValueComparer.Instance.Compare(GetValue(rows[j], gcols[level].FieldName), v) == 0) j++;
                var g = new GroupRow { Handle = -(groups.Count + 1), Level = level, First = i, Last = j - 1, Parent = parent, Column = gcols[level], Value = v };
                g.Key = parentKey + "\u0001" + Convert.ToString(v);
                groups[g.Handle] = g;
                g.Children = level + 1 < gcols.Count ? Group(gcols, level + 1, i, j, g.Handle, g.Key) : Enumerable.Range(i, j - i).ToList();
                result.Add(g.Handle);
                i = j;
            }
            return result;
        }

        void AddVisible(int h)
        {
            visibleRows.Add(h);
            if (groups.TryGetValue(h, out var g) && GetRowExpanded(h))
                foreach (var c in g.Children) if (c < 0) AddVisible(c); else visibleRows.Add(c);
        }

        GroupRow GroupOf(int h) { EnsureRows(); return groups.TryGetValue(h, out var g) ? g : null; }

        public bool IsGroupRow(int rowHandle) => rowHandle < 0 && GroupOf(rowHandle) != null;
        public int GetRowLevel(int rowHandle) { var g = GroupOf(rowHandle); return g != null ? g.Level : GroupedColumns.Count; }
        public int GetChildRowCount(int rowHandle) => GroupOf(rowHandle)?.Children.Count ?? 0;
        public int GetChildRowHandle(int rowHandle, int childIndex)
        {
            var g = GroupOf(rowHandle);
            return g != null && childIndex >= 0 && childIndex < g.Children.Count ? g.Children[childIndex] : GridControl.InvalidRowHandle;
        }
        public int GetParentRowHandle(int rowHandle)
        {
            var g = GroupOf(rowHandle);
            if (g != null) return g.Parent;
            foreach (var x in groups.Values) if (x.Level == GroupedColumns.Count - 1 && rowHandle >= x.First && rowHandle <= x.Last) return x.Handle;
            return GridControl.InvalidRowHandle;
        }
        public int GetDataRowHandleByGroupRowHandle(int groupRowHandle) => GroupOf(groupRowHandle)?.First ?? GridControl.InvalidRowHandle;
        public object GetGroupRowValue(int rowHandle) => GroupOf(rowHandle)?.Value;
        /// <summary>
        /// The column argument is ignored in this stub and the group's own value is returned,
        /// unlike DevExpress, which gives the value of the named column for that group.
        /// </summary>
        public object GetGroupRowValue(int rowHandle, GridColumn column) => GetGroupRowValue(rowHandle);
        /// <summary>The data rows under a group row, or the row itself for a data row.</summary>
        internal IEnumerable<int> DataRowsOf(int rowHandle)
        {
            var g = GroupOf(rowHandle);
            if (g != null) return Enumerable.Range(g.First, g.Last - g.First + 1);
            return IsDataRow(rowHandle) ? new[] { rowHandle } : new int[0];
        }
        public string GetGroupRowDisplayText(int rowHandle)
        {
            var g = GroupOf(rowHandle);
            if (g == null) return "";
            string value = GetGroupValueText(g);
            string text = g.Column.Caption + ": " + value;
            if (this is DevExpress.XtraGrid.Views.Grid.GridView gv)
            {
                if (!string.IsNullOrEmpty(gv.GroupFormat))
                    text = gv.GroupFormat.Replace("[#image]", "").Replace("{0}", g.Column.Caption).Replace("{1}", value).Replace("{2}", GetGroupSummaryText(rowHandle));
                else { string sum = GetGroupSummaryText(rowHandle); if (sum != "") text += " " + sum; }
            }
            return text;
        }
        string GetGroupValueText(GroupRow g)
        {
            string t = g.Column.ColumnEdit != null && g.Column.DisplayFormat.FormatType == DevExpress.Utils.FormatType.None ? g.Column.ColumnEdit.GetDisplayText(g.Value) : g.Column.DisplayFormat.GetDisplayText(g.Value);
            if (CustomColumnDisplayTextHandlers != null)
            {
                var e = new CustomColumnDisplayTextEventArgs(g.Column, g.Value, t, -1) { GroupRowHandle = g.Handle };
                CustomColumnDisplayTextHandlers(this, e);
                t = e.DisplayText;
            }
            return t;
        }

        public bool GetRowExpanded(int rowHandle)
        {
            var g = GroupOf(rowHandle);
            if (g == null) return false;
            return expanded.TryGetValue(g.Key, out var x) ? x : AutoExpandGroups;
        }
        public void SetRowExpanded(int rowHandle, bool expand) => SetRowExpanded(rowHandle, expand, false);
        public void SetRowExpanded(int rowHandle, bool expand, bool recursive)
        {
            var g = GroupOf(rowHandle);
            if (g == null) return;
            expanded[g.Key] = expand;
            if (recursive) foreach (var c in g.Children) if (c < 0) SetRowExpanded(c, expand, true);
            OnDataChanged();
        }
        public void ExpandGroupRow(int rowHandle) => SetRowExpanded(rowHandle, true);
        public void CollapseGroupRow(int rowHandle) => SetRowExpanded(rowHandle, false);
        public void ExpandAllGroups() { EnsureRows(); foreach (var g in groups.Values) expanded[g.Key] = true; OnDataChanged(); }
        public void CollapseAllGroups() { EnsureRows(); foreach (var g in groups.Values) expanded[g.Key] = false; OnDataChanged(); }

        // ---------- group summaries ----------
        public GridGroupSummaryItemCollection GroupSummary { get; } = new GridGroupSummaryItemCollection();
        internal object ComputeSummary(GridSummaryItem item, IEnumerable<int> handles)
        {
            var hs = handles.ToList();
            if (item.SummaryType == SummaryItemType.Custom) return RaiseCustomSummary(item, hs);
            var vals = hs.Select(h => GetRowCellValue(h, item.FieldName)).ToList();
            var nums = vals.Where(x => x != null && !(x is DBNull)).Select(x => { try { return (decimal?)Convert.ToDecimal(x); } catch (Exception) { return null; } }).Where(x => x.HasValue).Select(x => x.Value).ToList();
            switch (item.SummaryType)
            {
                case SummaryItemType.Count: return vals.Count;
                case SummaryItemType.Sum: return nums.Sum();
                case SummaryItemType.Average: return nums.Count == 0 ? (object)null : nums.Average();
                case SummaryItemType.Min: return nums.Count == 0 ? (object)null : nums.Min();
                case SummaryItemType.Max: return nums.Count == 0 ? (object)null : nums.Max();
            }
            return null;
        }
        object RaiseCustomSummary(GridSummaryItem item, List<int> handles)
        {
            if (CustomSummaryCalculate == null) return null;
            bool total = !(item is GridGroupSummaryItem);
            // GroupRowHandle and GroupLevel are never set here and stay 0 for group summaries,
            // unlike DevExpress, which fills them with the group row being summed and its level.
            var e = new CustomSummaryEventArgs(item, total, GridControl.InvalidRowHandle, null, CustomSummaryProcess.Start);
            CustomSummaryCalculate(this, e);
            foreach (var h in handles)
            {
                e.SetRow(h, GetRowCellValue(h, item.FieldName), CustomSummaryProcess.Calculate);
                CustomSummaryCalculate(this, e);
                if (e.TotalValueReady) break;
            }
            e.SetRow(GridControl.InvalidRowHandle, null, CustomSummaryProcess.Finalize);
            CustomSummaryCalculate(this, e);
            return e.TotalValue;
        }
        public event CustomSummaryEventHandler CustomSummaryCalculate;

        public object GetGroupSummaryValue(int rowHandle, GridGroupSummaryItem item) => ComputeSummary(item, DataRowsOf(rowHandle));
        public string GetGroupSummaryDisplayText(int rowHandle, GridGroupSummaryItem item) => item.GetDisplayText(GetGroupSummaryValue(rowHandle, item));
        string GetGroupSummaryText(int rowHandle)
        {
            var items = GroupSummary.Where(i => i.ShowInGroupColumnFooter == null && i.SummaryType != SummaryItemType.None).ToList();
            return items.Count == 0 ? "" : "(" + string.Join(", ", items.Select(i => GetGroupSummaryDisplayText(rowHandle, i))) + ")";
        }
        public Hashtable GetGroupSummaryValues(int rowHandle)
        {
            var h = new Hashtable();
            foreach (var i in GroupSummary) h[i] = GetGroupSummaryValue(rowHandle, i);
            return h;
        }
        GridGroupSummaryItem FooterItem(GridColumn column) => GroupSummary.FirstOrDefault(i => i.ShowInGroupColumnFooter == column)
            ?? GroupSummary.FirstOrDefault(i => i.ShowInGroupColumnFooter != null && i.ShowInGroupColumnFooter.FieldName == column?.FieldName);
        public bool IsShowRowFooterCell(int rowHandle, GridColumn column) => IsGroupRow(rowHandle) && FooterItem(column) != null;
        public string GetRowFooterCellText(int rowHandle, GridColumn column)
        {
            var i = FooterItem(column);
            return i == null ? "" : GetGroupSummaryDisplayText(rowHandle, i);
        }
        public void UpdateGroupSummary() => GridControl?.RequestSync();
        public void UpdateTotalSummary() => GridControl?.RequestSync();
        public void UpdateSummary() => GridControl?.RequestSync();
    }
}

namespace DevExpress.XtraGrid
{
    using DevExpress.XtraGrid.Views.Base;

    /// <summary>A summary shown on group rows or in group footers.</summary>
    public partial class GridGroupSummaryItem : GridSummaryItem
    {
        public GridGroupSummaryItem() { }
        public GridGroupSummaryItem(SummaryItemType summaryType, string fieldName, GridColumn showInGroupColumnFooter, string displayFormat)
            : base(summaryType, fieldName, displayFormat) { ShowInGroupColumnFooter = showInGroupColumnFooter; }
        public GridGroupSummaryItem(SummaryItemType summaryType, string fieldName, GridColumn showInGroupColumnFooter)
            : this(summaryType, fieldName, showInGroupColumnFooter, "") { }
        public GridColumn ShowInGroupColumnFooter { get; set; }
    }

    public partial class GridGroupSummaryItemCollection : List<GridGroupSummaryItem>
    {
        public void AddRange(GridSummaryItem[] items) { foreach (var i in items) if (i is GridGroupSummaryItem g) Add(g); }
        public GridGroupSummaryItem Add(SummaryItemType type, string fieldName, GridColumn showInGroupColumnFooter)
        { var i = new GridGroupSummaryItem(type, fieldName, showInGroupColumnFooter); Add(i); return i; }
        public GridGroupSummaryItem Add(SummaryItemType type, string fieldName, GridColumn showInGroupColumnFooter, string displayFormat)
        { var i = new GridGroupSummaryItem(type, fieldName, showInGroupColumnFooter, displayFormat); Add(i); return i; }
    }
}

namespace DevExpress.Data
{
    public enum CustomSummaryProcess { Start, Calculate, Finalize }

    /// <summary>One step of a custom summary: Start, then Calculate per row, then Finalize.</summary>
    public partial class CustomSummaryEventArgs : EventArgs
    {
        public CustomSummaryEventArgs(object item, bool isTotalSummary, int rowHandle, object fieldValue, CustomSummaryProcess process)
        { Item = item; IsTotalSummary = isTotalSummary; RowHandle = rowHandle; FieldValue = fieldValue; SummaryProcess = process; }
        internal void SetRow(int rowHandle, object fieldValue, CustomSummaryProcess process) { RowHandle = rowHandle; FieldValue = fieldValue; SummaryProcess = process; }
        public object Item { get; }
        public bool IsTotalSummary { get; }
        public bool IsGroupSummary => !IsTotalSummary;
        public int RowHandle { get; private set; }
        public object FieldValue { get; private set; }
        public CustomSummaryProcess SummaryProcess { get; private set; }
        public object TotalValue { get; set; }
        public bool TotalValueReady { get; set; }
        public int GroupRowHandle { get; set; }
        public int GroupLevel { get; set; }
    }
    public delegate void CustomSummaryEventHandler(object sender, CustomSummaryEventArgs e);
}
