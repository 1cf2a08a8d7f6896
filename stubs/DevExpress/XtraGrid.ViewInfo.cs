// Stands in for DevExpress.XtraGrid view info and hit info: the layout of the shown rows and columns, read from the hosted DataGridView.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.Utils.Drawing;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Drawing;
using DevExpress.XtraGrid.Views.Base;
using DevExpress.XtraGrid.Views.Base.ViewInfo;
using DevExpress.XtraGrid.Views.Grid;
using DevExpress.XtraGrid.Views.Grid.ViewInfo;

namespace DevExpress.XtraGrid.Views.Base.ViewInfo
{
    public partial class BaseViewInfo
    {
        public GraphicsInfo GInfo { get; } = new GraphicsInfo();
        public virtual void Calc() { }
    }
}

namespace DevExpress.XtraGrid.Drawing
{
    public partial class GridColumnInfoArgs : ObjectInfoArgs
    {
        public GridColumnInfoArgs(GridColumn column) { Column = column; }
        public GridColumn Column { get; }
        public string Caption => Column?.Caption ?? "";
        internal override string PaintText => Caption;
        public List<ObjectInfoArgs> InnerElements { get; } = new List<ObjectInfoArgs>();
    }
    public partial class GridBandInfoArgs : ObjectInfoArgs
    {
        public GridBandInfoArgs(DevExpress.XtraGrid.Views.BandedGrid.GridBand band) { Band = band; }
        public DevExpress.XtraGrid.Views.BandedGrid.GridBand Band { get; }
        internal override string PaintText => Band?.Caption ?? "";
        public List<ObjectInfoArgs> InnerElements { get; } = new List<ObjectInfoArgs>();
    }
    public partial class FooterCellInfoArgs : ObjectInfoArgs
    {
        public FooterCellInfoArgs(GridColumn column, GridSummaryItem summaryItem, string displayText) { Column = column; SummaryItem = summaryItem; DisplayText = displayText; }
        public GridColumn Column { get; }
        public GridSummaryItem SummaryItem { get; }
        public string DisplayText { get; set; }
        public object Value => SummaryItem?.SummaryValue;
        public AppearanceObject BackAppearance { get; } = new AppearanceObject();
        internal override string PaintText => DisplayText;
    }
}

namespace DevExpress.XtraGrid.Views.Grid.ViewInfo
{
    public enum GridHitTest { None, Row, RowCell, RowIndicator, RowGroup, RowPreview, RowDetail, Column, ColumnButton, ColumnEdge, ColumnPanel, GroupPanel, Footer, RowFooter, EmptyRow, FilterPanel, VScrollBar, HScrollBar, CellButton }

    /// <summary>What lies under a point of the grid.</summary>
    public partial class GridHitInfo
    {
        public GridHitInfo() { }
        public Point HitPoint { get; internal set; }
        public GridHitTest HitTest { get; internal set; }
        public int RowHandle { get; internal set; } = GridControl.InvalidRowHandle;
        public GridColumn Column { get; internal set; }
        public BaseView View { get; internal set; }
        public bool InRow => HitTest == GridHitTest.Row || HitTest == GridHitTest.RowCell || HitTest == GridHitTest.RowIndicator || HitTest == GridHitTest.RowGroup;
        public bool InRowCell => HitTest == GridHitTest.RowCell;
        public bool InDataRow => InRow && RowHandle >= 0;
        public bool InGroupRow => InRow && RowHandle < 0;
        public bool InColumn => HitTest == GridHitTest.Column || HitTest == GridHitTest.ColumnButton;
        public bool InColumnPanel => InColumn || HitTest == GridHitTest.ColumnPanel;
        public bool InFooter => HitTest == GridHitTest.Footer;
        public bool IsValid => HitTest != GridHitTest.None;
        public DevExpress.XtraGrid.Drawing.FooterCellInfoArgs FooterCell { get; internal set; }
    }

    public partial class GridRowInfo : ObjectInfoArgs
    {
        public bool IsGroupRow => RowHandle < 0;
        public GridViewInfo ViewInfo { get; internal set; }
        public GridRowInfo(int rowHandle, int level) { RowHandle = rowHandle; Level = level; }
        public int RowHandle { get; }
        public int Level { get; }
        public GridCellInfoCollection Cells { get; } = new GridCellInfoCollection();
    }
    public partial class GridDataRowInfo : GridRowInfo
    {
        public GridDataRowInfo(int rowHandle, int level) : base(rowHandle, level) { }
    }
    public partial class GridGroupRowInfo : GridRowInfo
    {
        public GridGroupRowInfo(int rowHandle, int level) : base(rowHandle, level) { }
        public string GroupText { get; set; } = "";
        public string GroupValueText { get; set; } = "";
        public object EditValue { get; set; }
        public Rectangle ButtonBounds { get; set; }
        public GridColumn Column { get; set; }
        internal override string PaintText => GroupText;
    }
    public partial class GridCellInfo : ObjectInfoArgs
    {
        public GridCellInfo(GridRowInfo row, GridColumn column) { RowInfo = row; Column = column; }
        public GridRowInfo RowInfo { get; }
        public int RowHandle => RowInfo.RowHandle;
        public GridColumn Column { get; }
        public object CellValue { get; set; }
        public string DisplayText { get; set; } = "";
        public DevExpress.XtraEditors.ViewInfo.BaseEditViewInfo ViewInfo { get; set; }
        public Rectangle CellButtonRect { get; set; }
        internal override string PaintText => DisplayText;
    }

    public partial class GridWidthCalculator
    {
        public GridWidthCalculator(GridViewInfo info) { Objects = new GridWidthObjects(info); }
        public GridWidthObjects Objects { get; }
    }
    public partial class GridWidthObjects
    {
        readonly GridViewInfo info;
        public GridWidthObjects(GridViewInfo info) { this.info = info; }
        public int TotalVisibleWidth => info.View.VisibleColumns.Sum(c => c.Width);
        public int TotalFixedWidth => info.View.VisibleColumns.Where(c => c.Fixed != FixedStyle.None).Sum(c => c.Width);
    }

    public partial class GridMergedCellInfo : GridCellInfo
    {
        public GridMergedCellInfo(GridRowInfo row, GridColumn column) : base(row, column) { }
    }

    public partial class GridViewRects
    {
        public Rectangle Bounds { get; set; }
        public Rectangle Client { get; set; }
        public Rectangle Rows { get; set; }
        public Rectangle ColumnPanel { get; set; }
        public Rectangle Footer { get; set; }
        public Rectangle FixedLeft { get; set; }
        public Rectangle FixedRight { get; set; }
        public int IndicatorWidth { get; set; }
        public int ColumnPanelWidth { get; set; }
    }

    public partial class GridRowInfoCollection : List<GridRowInfo>
    {
        public GridRowInfo FindRow(int rowHandle) => this.FirstOrDefault(r => r.RowHandle == rowHandle);
    }
    public partial class GridCellInfoCollection : List<GridCellInfo>
    {
        public GridCellInfo this[GridColumn column] => this.FirstOrDefault(c => c.Column == column);
    }

    public partial class GridColumnsInfo : List<GridColumnInfoArgs>
    {
        public GridColumnInfoArgs this[GridColumn column] => this.FirstOrDefault(c => c.Column == column);
    }

    /// <summary>Layout of a grid view as shown: rows, columns and their bounds (grid control coordinates).</summary>
    public partial class GridViewInfo : BaseViewInfo
    {
        public GridViewInfo(GridView gridView) : base(gridView) { }
        public new GridView View => (GridView)base.View;
        public virtual int MinRowHeight => 16;
        public int LevelIndent => 16;
        public GridViewAppearances PaintAppearance => View.Appearance;
        public GridViewRects ViewRects { get; } = new GridViewRects();
        public GridColumnsInfo ColumnsInfo { get; } = new GridColumnsInfo();
        public GridRowInfoCollection RowsInfo { get; } = new GridRowInfoCollection();

        DataGridView Grid => View.GridControl?.Grid;

        /// <summary>Reads the current layout from the grid control.</summary>
        public override void Calc()
        {
            ColumnsInfo.Clear(); RowsInfo.Clear();
            var g = Grid;
            if (g == null) return;
            ViewRects.Bounds = ViewRects.Client = g.ClientRectangle;
            ViewRects.ColumnPanel = new Rectangle(0, 0, g.ClientSize.Width, g.ColumnHeadersVisible ? g.ColumnHeadersHeight : 0);
            ViewRects.IndicatorWidth = g.RowHeadersVisible ? g.RowHeadersWidth : 0;
            ViewRects.FixedLeft = new Rectangle(ViewRects.IndicatorWidth, 0, 0, g.ClientSize.Height);
            ViewRects.FixedRight = new Rectangle(g.ClientSize.Width, 0, 0, g.ClientSize.Height);
            ViewRects.ColumnPanelWidth = g.Columns.GetColumnsWidth(DataGridViewElementStates.Visible);
            ViewRects.Rows = new Rectangle(0, ViewRects.ColumnPanel.Bottom, g.ClientSize.Width, Math.Max(0, g.ClientSize.Height - ViewRects.ColumnPanel.Height));
            foreach (DataGridViewColumn dc in g.Columns)
                if (dc.Tag is GridColumn c)
                {
                    var r = g.GetColumnDisplayRectangle(dc.Index, false);
                    ColumnsInfo.Add(new GridColumnInfoArgs(c) { Bounds = new Rectangle(r.X, 0, r.Width, ViewRects.ColumnPanel.Height), Appearance = c.AppearanceHeader });
                }
            int first = g.FirstDisplayedScrollingRowIndex;
            if (first < 0) return;
            for (int i = first; i < g.RowCount && i < first + g.DisplayedRowCount(true); i++)
            {
                int h = View.GridControl.HandleAtRow(i);
                if (!View.IsValidRowHandle(h)) continue;
                var rr = g.GetRowDisplayRectangle(i, false);
                GridRowInfo ri = View.IsGroupRow(h)
                    ? new GridGroupRowInfo(h, View.GetRowLevel(h)) { Column = View.GroupedColumns.ElementAtOrDefault(View.GetRowLevel(h)), GroupText = View.GetGroupRowDisplayText(h), GroupValueText = Convert.ToString(View.GetGroupRowValue(h)), EditValue = View.GetGroupRowValue(h), ButtonBounds = new Rectangle(rr.X + (g.RowHeadersVisible ? g.RowHeadersWidth : 0), rr.Y, 14, rr.Height) }
                    : new GridDataRowInfo(h, View.GetRowLevel(h));
                ri.Bounds = rr;
                ri.ViewInfo = this;
                ri.Appearance = View.Appearance.Row;
                foreach (var ci in ColumnsInfo)
                    ri.Cells.Add(new GridCellInfo(ri, ci.Column) { Bounds = new Rectangle(ci.Bounds.X, rr.Y, ci.Bounds.Width, rr.Height), CellValue = View.GetRowCellValue(h, ci.Column), DisplayText = View.IsDataRow(h) ? View.GetRowCellDisplayText(h, ci.Column) : "" });
                RowsInfo.Add(ri);
            }
        }
        /// <summary>Widths of the shown columns.</summary>
        public GridWidthCalculator WidthCalculator => new GridWidthCalculator(this);
        public GridRowInfo GetGridRowInfo(int rowHandle) => RowsInfo.FirstOrDefault(r => r.RowHandle == rowHandle);
        public GridCellInfo GetGridCellInfo(GridHitInfo hitInfo) => hitInfo == null ? null : GetGridCellInfo(hitInfo.RowHandle, hitInfo.Column);
        public GridCellInfo GetGridCellInfo(int rowHandle, GridColumn column) => GetGridRowInfo(rowHandle)?.Cells.FirstOrDefault(c => c.Column == column);
        public GridColumn GetNearestColumn(Point p)
        {
            if (ColumnsInfo.Count == 0) return null;
            var hit = ColumnsInfo.FirstOrDefault(c => p.X >= c.Bounds.Left && p.X < c.Bounds.Right);
            return (hit ?? ColumnsInfo.OrderBy(c => Math.Min(Math.Abs(p.X - c.Bounds.Left), Math.Abs(p.X - c.Bounds.Right))).First()).Column;
        }
        public int GetColumnLeftCoord(GridColumn column) => ColumnsInfo[column]?.Bounds.Left ?? 0;
        public int CalcRealViewHeight(Rectangle viewRect, bool calcDetails) => CalcRealViewHeight(viewRect);
        public int CalcRealViewHeight(Rectangle viewRect)
        {
            var g = Grid;
            int rowH = g != null ? g.RowTemplate.Height : MinRowHeight;
            return ViewRects.ColumnPanel.Height + View.RowCount * Math.Max(rowH, MinRowHeight) + 2;
        }

        /// <summary>What lies under a point of the grid control.</summary>
        public virtual GridHitInfo CalcHitInfo(Point pt)
        {
            var hi = CreateHitInfo();
            hi.HitPoint = pt; hi.View = View;
            var g = Grid;
            if (g == null) return hi;
            var t = g.HitTest(pt.X, pt.Y);
            hi.Column = t.ColumnIndex >= 0 ? g.Columns[t.ColumnIndex].Tag as GridColumn : null;
            // Only RowCell, RowGroup, RowIndicator, Column, ColumnPanel, EmptyRow and None come
            // out of this stub, because the DataGridView hit test knows no footer, group panel,
            // filter panel, column edge or scroll bar. XtraGrid's own hit test also reports those
            // areas.
            switch (t.Type)
            {
                case DataGridViewHitTestType.Cell:
                    hi.RowHandle = View.GridControl.HandleAtRow(t.RowIndex);
                    hi.HitTest = View.IsGroupRow(hi.RowHandle) ? GridHitTest.RowGroup : GridHitTest.RowCell;
                    break;
                case DataGridViewHitTestType.RowHeader:
                    hi.RowHandle = View.GridControl.HandleAtRow(t.RowIndex);
                    hi.HitTest = GridHitTest.RowIndicator;
                    break;
                case DataGridViewHitTestType.ColumnHeader:
                    hi.HitTest = GridHitTest.Column;
                    break;
                case DataGridViewHitTestType.TopLeftHeader:
                    hi.HitTest = GridHitTest.ColumnPanel;
                    break;
                case DataGridViewHitTestType.None:
                    hi.HitTest = g.ClientRectangle.Contains(pt) ? GridHitTest.EmptyRow : GridHitTest.None;
                    break;
                default:
                    hi.HitTest = GridHitTest.None;
                    break;
            }
            return hi;
        }
        protected virtual GridHitInfo CreateHitInfo() => new GridHitInfo();
    }
}

namespace DevExpress.XtraGrid.Views.BandedGrid.ViewInfo
{
    public enum BandedGridHitTest { None, Row, RowCell, RowIndicator, RowGroup, Column, ColumnPanel, Band, BandPanel, BandEdge, Footer, RowFooter, EmptyRow }

    public partial class BandedGridHitInfo : GridHitInfo
    {
        public DevExpress.XtraGrid.Views.BandedGrid.GridBand Band { get; internal set; }
        public new BandedGridHitTest HitTest
        {
            get
            {
                if (base.HitTest == GridHitTest.Column && Band != null && Column == null) return BandedGridHitTest.Band;
                switch (base.HitTest)
                {
                    case GridHitTest.Row: return BandedGridHitTest.Row;
                    case GridHitTest.RowCell: return BandedGridHitTest.RowCell;
                    case GridHitTest.RowIndicator: return BandedGridHitTest.RowIndicator;
                    case GridHitTest.RowGroup: return BandedGridHitTest.RowGroup;
                    case GridHitTest.Column: return BandedGridHitTest.Column;
                    case GridHitTest.ColumnPanel: return BandedGridHitTest.ColumnPanel;
                    case GridHitTest.Footer: return BandedGridHitTest.Footer;
                    case GridHitTest.EmptyRow: return BandedGridHitTest.EmptyRow;
                }
                return BandedGridHitTest.None;
            }
        }
        /// <summary>
        /// Here any column header hit on a column that has an owner band counts as being in the
        /// band panel. XtraGrid reports this only for points on the band headers themselves.
        /// </summary>
        public bool InBandPanel => base.HitTest == GridHitTest.Column && Band != null;
    }

    /// <summary>Layout of a banded view; a column header hit also names the column's band.</summary>
    public partial class BandedGridViewInfo : GridViewInfo
    {
        public BandedGridViewInfo(DevExpress.XtraGrid.Views.BandedGrid.BandedGridView view) : base(view) { }
        /// <summary>Band headers: each band spans its shown columns.</summary>
        public GridBandInfoArgs BandsInfo(DevExpress.XtraGrid.Views.BandedGrid.GridBand band)
        {
            var cols = ColumnsInfo.Where(c => (c.Column as DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn)?.OwnerBand is var b && b != null && (b == band || IsUnder(b, band))).ToList();
            var r = cols.Count == 0 ? Rectangle.Empty : Rectangle.FromLTRB(cols.Min(c => c.Bounds.Left), 0, cols.Max(c => c.Bounds.Right), ViewRects.ColumnPanel.Height);
            return new GridBandInfoArgs(band) { Bounds = r, Appearance = band?.AppearanceHeader ?? new AppearanceObject() };
        }
        static bool IsUnder(DevExpress.XtraGrid.Views.BandedGrid.GridBand b, DevExpress.XtraGrid.Views.BandedGrid.GridBand parent) { for (var p = b.ParentBand; p != null; p = p.ParentBand) if (p == parent) return true; return false; }
        protected override GridHitInfo CreateHitInfo() => new BandedGridHitInfo();
        public override GridHitInfo CalcHitInfo(Point pt)
        {
            var hi = (BandedGridHitInfo)base.CalcHitInfo(pt);
            hi.Band = (hi.Column as DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn)?.OwnerBand;
            return hi;
        }
    }
}

namespace DevExpress.XtraGrid.Views.Grid
{
    using DevExpress.XtraGrid.Registrator;

    public partial class GridView
    {
        bool registeredInfo;
        /// <summary>The view's layout as currently shown (made by the grid's registrator for this view kind).</summary>
        public override BaseViewInfo GetViewInfo()
        {
            if (!registeredInfo && GridControl != null)
            {
                registeredInfo = true;
                if (GridControl.AvailableViews[ViewName]?.CreateViewInfo(this) is GridViewInfo vi) fViewInfo = vi;
            }
            fViewInfo.Calc();
            return fViewInfo;
        }
        internal virtual GridViewInfo CreateDefaultViewInfo() => new GridViewInfo(this);
        public GridHitInfo CalcHitInfo(Point pt) => ((GridViewInfo)GetViewInfo()).CalcHitInfo(pt);
        public GridHitInfo CalcHitInfo(int x, int y) => CalcHitInfo(new Point(x, y));
        public void InvalidateRect(Rectangle r) { if (!r.IsEmpty) GridControl?.Grid.Invalidate(r); }
        public void InvalidateRow(int rowHandle) { int i = GridControl?.RowOfHandle(rowHandle) ?? -1; if (i >= 0 && GridControl != null && i < GridControl.Grid.RowCount) GridControl.Grid.InvalidateRow(i); }
        /// <summary>
        /// The column argument is ignored and the whole row is repainted. XtraGrid invalidates only
        /// that one cell.
        /// </summary>
        public void InvalidateRowCell(int rowHandle, GridColumn column) => InvalidateRow(rowHandle);
        public void Invalidate() => GridControl?.Grid.Invalidate();
    }
}

namespace DevExpress.XtraGrid.Views.BandedGrid
{
    using DevExpress.XtraGrid.Views.BandedGrid.ViewInfo;
    using DevExpress.XtraGrid.Views.Grid.ViewInfo;

    public partial class BandedGridView
    {
        internal override GridViewInfo CreateDefaultViewInfo() => new BandedGridViewInfo(this);
        public new BandedGridHitInfo CalcHitInfo(System.Drawing.Point pt) => (BandedGridHitInfo)base.CalcHitInfo(pt);
        public new BandedGridHitInfo CalcHitInfo(int x, int y) => CalcHitInfo(new System.Drawing.Point(x, y));
    }
}

namespace DevExpress.XtraGrid.Registrator
{
    using DevExpress.XtraGrid.Views.BandedGrid;
    using DevExpress.XtraGrid.Views.BandedGrid.ViewInfo;

    public partial class GridInfoRegistrator
    {
        public override BaseViewInfo CreateViewInfo(BaseView view) => view is BandedGridView b ? new BandedGridViewInfo(b) : view is GridView g ? new GridViewInfo(g) : base.CreateViewInfo(view);
    }
}

namespace DevExpress.Utils.Menu
{
    /// <summary>A menu item; Click is raised when it is chosen.</summary>
    public partial class DXMenuItem
    {
        public DXMenuItem() { }
        public DXMenuItem(string caption) { Caption = caption; }
        public DXMenuItem(string caption, EventHandler click) : this(caption) { if (click != null) Click += click; }
        public DXMenuItem(string caption, EventHandler click, Image image) : this(caption, click) { Image = image; }
        public string Caption { get; set; } = "";
        public bool Enabled { get; set; } = true;
        public bool Visible { get; set; } = true;
        /// <summary>
        /// ToToolStrip never reads this, so no separator appears above the item. DevExpress menus
        /// draw a separator before an item whose BeginGroup is set.
        /// </summary>
        public bool BeginGroup { get; set; }
        public object Tag { get; set; }
        public Image Image { get; set; }
        public DXMenuItemImageOptions ImageOptions { get; } = new DXMenuItemImageOptions();
        public event EventHandler Click;
        internal virtual ToolStripItem ToToolStrip()
        {
            var t = new ToolStripMenuItem(Caption, Image ?? ImageOptions.Image) { Enabled = Enabled, Visible = Visible };
            t.Click += (s, e) => Click?.Invoke(this, e);
            return t;
        }
    }
    public partial class DXMenuItemImageOptions { public Image Image { get; set; } }
    public partial class DXMenuCheckItem : DXMenuItem
    {
        public DXMenuCheckItem() { }
        public DXMenuCheckItem(string caption, bool check) : base(caption) { Checked = check; }
        public bool Checked { get; set; }
        public event EventHandler CheckedChanged;
        internal override ToolStripItem ToToolStrip()
        {
            var t = (ToolStripMenuItem)base.ToToolStrip();
            t.Checked = Checked;
            t.Click += (s, e) => { Checked = !Checked; CheckedChanged?.Invoke(this, EventArgs.Empty); };
            return t;
        }
    }
    public partial class DXMenuItemCollection : List<DXMenuItem> { }
    public partial class DXSubMenuItem : DXMenuItem
    {
        public DXSubMenuItem() { }
        public DXSubMenuItem(string caption) : base(caption) { }
        public DXMenuItemCollection Items { get; } = new DXMenuItemCollection();
        internal override ToolStripItem ToToolStrip()
        {
            var t = (ToolStripMenuItem)base.ToToolStrip();
            foreach (var i in Items) t.DropDownItems.Add(i.ToToolStrip());
            return t;
        }
    }
    /// <summary>A context menu: its items are shown in a ContextMenuStrip.</summary>
    public partial class DXPopupMenu : DXSubMenuItem
    {
        public DXPopupMenu() { }
        public void Show(Control control, Point location)
        {
            var m = new ContextMenuStrip();
            foreach (var i in Items) m.Items.Add(i.ToToolStrip());
            m.Show(control, location);
        }
    }
}

namespace DevExpress.XtraGrid.Menu
{
    public partial class GridViewMenu : DevExpress.Utils.Menu.DXPopupMenu
    {
        public GridViewMenu() { }
        public GridViewMenu(GridView view) { View = view; }
        public GridView View { get; }
    }
}

namespace DevExpress.XtraGrid.Scrolling
{
    using System.Windows.Forms;

    /// <summary>The grid's scroll bars: whether each shows and its size.</summary>
    public partial class ScrollInfo
    {
        readonly BaseView view;
        public ScrollInfo(BaseView view) { this.view = view; }
        ScrollBar Bar<T>() where T : ScrollBar => view.GridControl?.Grid.Controls.OfType<T>().FirstOrDefault();
        public bool HScrollVisible => Bar<HScrollBar>()?.Visible ?? false;
        public bool VScrollVisible => Bar<VScrollBar>()?.Visible ?? false;
        public Rectangle HScrollRect => Bar<HScrollBar>()?.Bounds ?? new Rectangle(0, 0, 0, SystemInformation.HorizontalScrollBarHeight);
        public int HScrollSize => HScrollRect.Height;
        public int VScrollSize => Bar<VScrollBar>()?.Width ?? SystemInformation.VerticalScrollBarWidth;
    }
}

namespace DevExpress.XtraGrid.Views.Grid
{
    using DevExpress.XtraGrid.Scrolling;

    public partial class GridView
    {
        // The layout and scroll state, also read by reflection under these names.
        internal GridViewInfo fViewInfo;
        internal ScrollInfo fScrollInfo;
        ScrollInfo scrollInfo;
        void InitInfo() { fViewInfo = CreateDefaultViewInfo(); scrollInfo = fScrollInfo = new ScrollInfo(this); }
    }
}
