// Stands in for DevExpress.XtraGrid view events: argument types of the draw, row, menu, merge, master-detail and summary events.
using System;
using System.ComponentModel;
using System.Drawing;
using DevExpress.Utils;
using DevExpress.Utils.Drawing;
using DevExpress.XtraEditors.Repository;
using DevExpress.XtraGrid.Columns;

namespace DevExpress.XtraGrid.Views.Base
{
    public partial class RowObjectEventArgs : EventArgs
    {
        public RowObjectEventArgs(int rowHandle, object row) { RowHandle = rowHandle; Row = row; }
        public int RowHandle { get; }
        public object Row { get; }
    }
    public delegate void RowObjectEventHandler(object sender, RowObjectEventArgs e);

    /// <summary>Drawing of a whole row (group row, row footer): Handled stops the default drawing.</summary>
    public partial class RowObjectCustomDrawEventArgs : EventArgs
    {
        public RowObjectCustomDrawEventArgs(GraphicsCache cache, int rowHandle, ObjectInfoArgs info, AppearanceObject appearance)
        { Cache = cache; RowHandle = rowHandle; Info = info; Appearance = appearance; }
        public GraphicsCache Cache { get; }
        public Graphics Graphics => Cache.Graphics;
        public int RowHandle { get; }
        public ObjectInfoArgs Info { get; }
        public Rectangle Bounds => Info.Bounds;
        public AppearanceObject Appearance { get; }
        /// <summary>
        /// Unless the code raising the event sets it, Painter is a plain ObjectPainter in this
        /// stub, while DevExpress hands over the painter the grid itself draws that element with,
        /// so calling DrawObject here does not give the skinned look of the real grid.
        /// </summary>
        public ObjectPainter Painter { get; internal set; } = new ObjectPainter();
        public bool Handled { get; set; }
    }
    public delegate void RowObjectCustomDrawEventHandler(object sender, RowObjectCustomDrawEventArgs e);
}

namespace DevExpress.XtraGrid.Views.Grid
{
    using DevExpress.XtraGrid.Drawing;

    public partial class RowHeightEventArgs : EventArgs
    {
        public RowHeightEventArgs(int rowHandle, int rowHeight) { RowHandle = rowHandle; RowHeight = rowHeight; }
        public int RowHandle { get; }
        public int RowHeight { get; set; }
    }
    public delegate void RowHeightEventHandler(object sender, RowHeightEventArgs e);

    public partial class RowStyleEventArgs : EventArgs
    {
        public RowStyleEventArgs(int rowHandle, AppearanceObject appearance) { RowHandle = rowHandle; Appearance = appearance; }
        public int RowHandle { get; }
        public AppearanceObject Appearance { get; }
        public bool HighPriority { get; set; }
    }
    public delegate void RowStyleEventHandler(object sender, RowStyleEventArgs e);

    /// <summary>Drawing of a footer cell (total or group footer).</summary>
    public partial class FooterCellCustomDrawEventArgs : EventArgs
    {
        public FooterCellCustomDrawEventArgs(GraphicsCache cache, int rowHandle, GridColumn column, FooterCellInfoArgs info)
        { Cache = cache; RowHandle = rowHandle; Column = column; Info = info; }
        public GraphicsCache Cache { get; }
        public Graphics Graphics => Cache.Graphics;
        public int RowHandle { get; }
        public GridColumn Column { get; }
        public FooterCellInfoArgs Info { get; }
        public Rectangle Bounds => Info.Bounds;
        public AppearanceObject Appearance => Info.Appearance;
        public ObjectPainter Painter { get; } = new ObjectPainter();
        public bool Handled { get; set; }
    }
    public delegate void FooterCellCustomDrawEventHandler(object sender, FooterCellCustomDrawEventArgs e);

    public partial class ColumnHeaderCustomDrawEventArgs : EventArgs
    {
        public ColumnHeaderCustomDrawEventArgs(GraphicsCache cache, GridColumn column, GridColumnInfoArgs info)
        { Cache = cache; Column = column; Info = info; }
        public GraphicsCache Cache { get; }
        public Graphics Graphics => Cache.Graphics;
        public GridColumn Column { get; }
        public GridColumnInfoArgs Info { get; }
        public Rectangle Bounds => Info.Bounds;
        public AppearanceObject Appearance => Info.Appearance;
        public ObjectPainter Painter { get; } = new ObjectPainter();
        public bool Handled { get; set; }
    }
    public delegate void ColumnHeaderCustomDrawEventHandler(object sender, ColumnHeaderCustomDrawEventArgs e);

    /// <summary>Lets a handler give one cell its own editor.</summary>
    public partial class CustomRowCellEditEventArgs : EventArgs
    {
        public CustomRowCellEditEventArgs(int rowHandle, GridColumn column, RepositoryItem repositoryItem)
        { RowHandle = rowHandle; Column = column; RepositoryItem = repositoryItem; }
        public int RowHandle { get; }
        public GridColumn Column { get; }
        public RepositoryItem RepositoryItem { get; set; }
    }
    public delegate void CustomRowCellEditEventHandler(object sender, CustomRowCellEditEventArgs e);

    public enum GridMenuType { User, Summary, Column, Group, Row, AutoFilter }

    /// <summary>A context menu about to open over a view; handlers add items to Menu.</summary>
    public partial class PopupMenuShowingEventArgs : EventArgs
    {
        public PopupMenuShowingEventArgs(GridMenuType menuType, DevExpress.XtraGrid.Menu.GridViewMenu menu, Point point, DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitInfo hitInfo)
        { MenuType = menuType; Menu = menu; Point = point; HitInfo = hitInfo; }
        public GridMenuType MenuType { get; }
        public DevExpress.XtraGrid.Menu.GridViewMenu Menu { get; set; }
        public Point Point { get; }
        public DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitInfo HitInfo { get; }
        public bool Allow { get; set; } = true;
    }
    public delegate void PopupMenuShowingEventHandler(object sender, PopupMenuShowingEventArgs e);

    /// <summary>Whether two vertically adjacent cells of a column merge.</summary>
    public partial class CellMergeEventArgs : EventArgs
    {
        public CellMergeEventArgs(int rowHandle1, int rowHandle2, GridColumn column) { RowHandle1 = rowHandle1; RowHandle2 = rowHandle2; Column = column; }
        public int RowHandle1 { get; }
        public int RowHandle2 { get; }
        public GridColumn Column { get; }
        public bool Merge { get; set; }
        public bool Handled { get; set; }
    }
    public delegate void CellMergeEventHandler(object sender, CellMergeEventArgs e);

    public partial class CustomMasterRowEventArgs : EventArgs
    {
        public CustomMasterRowEventArgs(int rowHandle, int relationIndex) { RowHandle = rowHandle; RelationIndex = relationIndex; }
        public int RowHandle { get; }
        public int RelationIndex { get; }
    }
    public delegate void CustomMasterRowEventHandler(object sender, CustomMasterRowEventArgs e);

    public partial class MasterRowEmptyEventArgs : EventArgs
    {
        public MasterRowEmptyEventArgs(int rowHandle, int relationIndex, bool isEmpty) { RowHandle = rowHandle; RelationIndex = relationIndex; IsEmpty = isEmpty; }
        public int RowHandle { get; }
        public int RelationIndex { get; }
        public bool IsEmpty { get; set; }
    }
    public delegate void MasterRowEmptyEventHandler(object sender, MasterRowEmptyEventArgs e);
}

namespace DevExpress.XtraGrid.Views.BandedGrid
{
    using DevExpress.XtraGrid.Drawing;

    public partial class BandHeaderCustomDrawEventArgs : EventArgs
    {
        public BandHeaderCustomDrawEventArgs(GraphicsCache cache, GridBand band, GridBandInfoArgs info) { Cache = cache; Band = band; Info = info; }
        public GraphicsCache Cache { get; }
        public Graphics Graphics => Cache.Graphics;
        public GridBand Band { get; }
        public GridBandInfoArgs Info { get; }
        public Rectangle Bounds => Info.Bounds;
        public AppearanceObject Appearance => Info.Appearance;
        public ObjectPainter Painter { get; } = new ObjectPainter();
        public bool Handled { get; set; }
    }
    public delegate void BandHeaderCustomDrawEventHandler(object sender, BandHeaderCustomDrawEventArgs e);
}

namespace DevExpress.Data
{

    public partial class SelectionChangedEventArgs : EventArgs
    {
        public SelectionChangedEventArgs() : this(CollectionChangeAction.Refresh, GridControlInvalid) { }
        public SelectionChangedEventArgs(CollectionChangeAction action, int controllerRow) { Action = action; ControllerRow = controllerRow; }
        const int GridControlInvalid = int.MinValue;
        public CollectionChangeAction Action { get; }
        public int ControllerRow { get; }
    }
    public delegate void SelectionChangedEventHandler(object sender, SelectionChangedEventArgs e);
}

namespace DevExpress.Utils.Drawing
{
    /// <summary>What is drawn and where.</summary>
    public partial class ObjectInfoArgs
    {
        public Rectangle Bounds { get; set; }
        public GraphicsCache Cache { get; set; }
        public Graphics Graphics => Cache?.Graphics;
        public AppearanceObject Appearance { get; set; } = new AppearanceObject();
        internal virtual string PaintText => "";
    }

    /// <summary>Draws an element: its background and its text.</summary>
    public partial class ObjectPainter
    {
        /// <summary>
        /// This stub draws only a flat fill of Bounds in the appearance's back colour and then
        /// PaintText, which is empty for a plain ObjectInfoArgs, unlike the DevExpress painters,
        /// which draw the element's full look.
        /// </summary>
        public virtual void DrawObject(ObjectInfoArgs e)
        {
            if (e?.Cache == null) return;
            e.Appearance.FillRectangle(e.Cache, e.Bounds);
            e.Appearance.DrawString(e.Cache, e.PaintText, e.Bounds);
        }
    }
}

namespace DevExpress.XtraGrid.Drawing
{
    /// <summary>Painters of a grid's parts.</summary>
    public partial class GridElementsPainter
    {
        public ObjectPainter GroupRow { get; } = new ObjectPainter();
        public ObjectPainter Column { get; } = new ObjectPainter();
        public ObjectPainter FooterCell { get; } = new ObjectPainter();
    }
    /// <summary>Draws a group row: its background and group text.</summary>
    public partial class GridGroupRowPainter : ObjectPainter
    {
        public GridElementsPainter ElementsPainter { get; } = new GridElementsPainter();
    }
}
