// Stands in for DevExpress.XtraGrid.Views.Grid.GridView events and master-detail members: raised by the hosting GridControl or by the calls they name.
using System;
using System.Collections.Generic;
using System.Drawing;
using DevExpress.Utils;
using DevExpress.Utils.Drawing;
using DevExpress.XtraEditors.Repository;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Views.Base;
using DevExpress.XtraGrid.Views.Grid.ViewInfo;

namespace DevExpress.XtraGrid.Views.Grid
{
    public partial class GridView
    {
        public event RowStyleEventHandler RowStyle;
        public event RowHeightEventHandler CalcRowHeight;
        public event EventHandler TopRowChanged;
        public event EventHandler LeftCoordChanged;
        public event PopupMenuShowingEventHandler PopupMenuShowing;
        public event RowObjectCustomDrawEventHandler CustomDrawGroupRow;
        public event RowObjectCustomDrawEventHandler CustomDrawRowFooter;
        public event FooterCellCustomDrawEventHandler CustomDrawFooterCell;
        public event FooterCellCustomDrawEventHandler CustomDrawRowFooterCell;
        public event ColumnHeaderCustomDrawEventHandler CustomDrawColumnHeader;
        public event CustomRowCellEditEventHandler CustomRowCellEdit;
        public event CustomRowCellEditEventHandler CustomRowCellEditForEditing;
        public event CellMergeEventHandler CellMerge;
        public event CustomMasterRowEventHandler MasterRowExpanded;
        public event CustomMasterRowEventHandler MasterRowCollapsed;
        public event MasterRowEmptyEventHandler MasterRowEmpty;

        internal int RaiseCalcRowHeight(int rowHandle, int height)
        {
            if (CalcRowHeight == null) return height;
            var e = new RowHeightEventArgs(rowHandle, height);
            CalcRowHeight(this, e);
            return e.RowHeight;
        }
        internal void RaiseTopRowChanged() => TopRowChanged?.Invoke(this, EventArgs.Empty);
        internal void RaiseLeftCoordChanged() => LeftCoordChanged?.Invoke(this, EventArgs.Empty);
        internal PopupMenuShowingEventArgs RaisePopupMenuShowing(Point p)
        {
            var hi = CalcHitInfo(p);
            // Only Column, Group, Row and User come out of this stub, so a handler never sees
            // Summary or AutoFilter, unlike DevExpress, which gives Summary for a right click on
            // the footer.
            var type = hi.InColumnPanel ? GridMenuType.Column : hi.InGroupRow ? GridMenuType.Group : hi.InRow ? GridMenuType.Row : GridMenuType.User;
            var e = new PopupMenuShowingEventArgs(type, new DevExpress.XtraGrid.Menu.GridViewMenu(this), p, hi);
            PopupMenuShowing?.Invoke(this, e);
            return e;
        }
        internal bool RaiseCustomDrawGroupRow(Graphics g, int rowHandle, Rectangle bounds)
        {
            if (CustomDrawGroupRow == null) return false;
            var info = new GridGroupRowInfo(rowHandle, GetRowLevel(rowHandle)) { Column = GetRowLevel(rowHandle) < GroupedColumns.Count ? GroupedColumns[GetRowLevel(rowHandle)] : null, ViewInfo = (GridViewInfo)GetViewInfo(), Bounds = bounds, GroupText = GetGroupRowDisplayText(rowHandle), EditValue = GetGroupRowValue(rowHandle), GroupValueText = Convert.ToString(GetGroupRowValue(rowHandle)) };
            var cache = new GraphicsCache(g);
            info.Cache = cache; info.Appearance = Appearance.GroupRow;
            var e = new RowObjectCustomDrawEventArgs(cache, rowHandle, info, Appearance.GroupRow) { Painter = new DevExpress.XtraGrid.Drawing.GridGroupRowPainter() };
            CustomDrawGroupRow(this, e);
            return e.Handled;
        }

        /// <summary>The editor of one cell: the column's, or what CustomRowCellEdit picks.</summary>
        public RepositoryItem GetRowCellRepositoryItem(int rowHandle, GridColumn column)
        {
            var item = column?.ColumnEdit;
            if (CustomRowCellEdit != null && column != null)
            {
                var e = new CustomRowCellEditEventArgs(rowHandle, column, item);
                CustomRowCellEdit(this, e);
                item = e.RepositoryItem;
            }
            return item;
        }
        internal override RepositoryItem CellEditor(int rowHandle, GridColumn column) => GetRowCellRepositoryItem(rowHandle, column);

        // ---------- master-detail: no detail views are shown; expansion state is kept and its events raised ----------
        readonly HashSet<int> expandedMasters = new HashSet<int>();
        public bool GetMasterRowExpanded(int rowHandle) => expandedMasters.Contains(rowHandle);
        public void SetMasterRowExpanded(int rowHandle, bool expand) => SetMasterRowExpanded(rowHandle, 0, expand);
        public void SetMasterRowExpanded(int rowHandle, int relationIndex, bool expand)
        {
            // The expansion is recorded and MasterRowExpanded raised for any handle, though
            // IsMasterRow is always false here, unlike DevExpress, which expands only rows that
            // have details.
            if (expand ? !expandedMasters.Add(rowHandle) : !expandedMasters.Remove(rowHandle)) return;
            (expand ? MasterRowExpanded : MasterRowCollapsed)?.Invoke(this, new CustomMasterRowEventArgs(rowHandle, relationIndex));
        }
        public void ExpandMasterRow(int rowHandle) => SetMasterRowExpanded(rowHandle, true);
        public void ExpandMasterRow(int rowHandle, int relationIndex) => SetMasterRowExpanded(rowHandle, relationIndex, true);
        public void CollapseMasterRow(int rowHandle) => SetMasterRowExpanded(rowHandle, false);
        public void CollapseAllDetails() { foreach (var h in new List<int>(expandedMasters)) SetMasterRowExpanded(h, false); }
        public bool IsMasterRowEmpty(int rowHandle) => IsMasterRowEmptyEx(rowHandle, 0);
        public bool IsMasterRowEmptyEx(int rowHandle, int relationIndex)
        {
            var e = new MasterRowEmptyEventArgs(rowHandle, relationIndex, true);
            MasterRowEmpty?.Invoke(this, e);
            return e.IsEmpty;
        }
        public bool IsMasterRow(int rowHandle) => false;
        public bool CanExpandMasterRow(int rowHandle) => !IsMasterRowEmpty(rowHandle);
        public BaseView GetDetailView(int rowHandle, int relationIndex) => null;
        public int GetVisibleDetailRelationIndex(int rowHandle) => 0;
        public int GetRelationIndex(int rowHandle, string relationName) => 0;
        public string ChildGridLevelName { get; set; } = "";
        public int DetailHeight { get; set; } = 350;
        public BaseView ParentView => null;
        /// <summary>
        /// Fixed true in this stub, unlike DevExpress, where it tells whether this view is the one
        /// focused in its GridControl.
        /// </summary>
        public bool IsFocusedView => true;
    }
}

namespace DevExpress.XtraGrid.Views.Base
{
    public partial class ColumnView
    {
        internal virtual DevExpress.XtraEditors.Repository.RepositoryItem CellEditor(int rowHandle, DevExpress.XtraGrid.Columns.GridColumn column) => column?.ColumnEdit;
    }
}
