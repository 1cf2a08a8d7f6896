// Stands in for DevExpress.XtraGrid.Views.Printing: a view printed row by row into bricks (header, group rows, data rows, footers) that give plain text.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using DevExpress.Utils;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Views.Base;
using DevExpress.XtraGrid.Views.BandedGrid;
using DevExpress.XtraGrid.Views.Grid;
using DevExpress.XtraGrid.Views.Grid.ViewInfo;
using DevExpress.XtraPrinting;

namespace DevExpress.XtraGrid.Views.Printing
{
    public partial class PrintInfoArgs
    {
        public PrintInfoArgs(BaseView view) { View = view; }
        public BaseView View { get; }
    }

    /// <summary>A printed column: its place on the page.</summary>
    public partial class PrintColumnInfo
    {
        public GridColumn Column { get; internal set; }
        public Rectangle Bounds { get; set; }
        public int RowIndex { get; set; }
        public int RowCount { get; set; } = 1;
    }
    public partial class PrintBandInfo
    {
        public GridBand Band { get; internal set; }
        public Rectangle Bounds { get; set; }
    }

    /// <summary>Named brick styles of a printed view.</summary>
    public partial class BrickStyleCollection
    {
        readonly Dictionary<string, BrickStyle> styles = new Dictionary<string, BrickStyle>();
        public BrickStyle this[string name] => styles.TryGetValue(name, out var s) ? s : (styles[name] = new BrickStyle());
    }

    /// <summary>Prints a view: PrintView draws the header, then every row, then the footer panel.</summary>
    public partial class BaseViewPrintInfo
    {
        public BaseViewPrintInfo(PrintInfoArgs args) { Args = args; }
        protected PrintInfoArgs Args { get; }
        public virtual void PrintView(IBrickGraphics graph) { }
    }

    public partial class ColumnViewPrintInfo : BaseViewPrintInfo
    {
        public ColumnViewPrintInfo(PrintInfoArgs args) : base(args) { }
    }

    public partial class GridViewPrintInfo : ColumnViewPrintInfo
    {
        protected int fMaxRowWidth;
        public GridViewPrintInfo(PrintInfoArgs args) : base(args) { }
        public GridView View => (GridView)Args.View;
        protected GridViewInfo ViewViewInfo => (GridViewInfo)View.GetViewInfo();
        public int Y { get; set; }
        public int Indent { get; set; }
        public int RowLineCount { get; protected set; } = 1;
        /// <summary>
        /// Every printed row here is a fixed 20 units high, unlike DevExpress, which derives row
        /// height from the fonts and appearances used.
        /// </summary>
        public int CurrentRowHeight { get; protected set; } = 20;
        public List<PrintColumnInfo> Columns { get; } = new List<PrintColumnInfo>();
        public BrickStyleCollection Bricks { get; } = new BrickStyleCollection();
        public bool UsePanelBrickDisableDrawing { get; set; }
        public IBrickGraphics Graph { get; private set; }

        public void SetDefaultBrickStyle(IBrickGraphics graph, BrickStyle style) { graph.DefaultBrickStyle = style; }
        public IBrick DrawBrick(IBrickGraphics graph, string typeName, Rectangle bounds)
        {
            IVisualBrick b = typeName == "PanelBrick" ? new PanelBrick() : (IVisualBrick)new TextBrick();
            b.Rect = bounds;
            return UsePanelBrickDisableDrawing && typeName != "PanelBrick" ? b : graph.DrawBrick(b, bounds);
        }
        public ITextBrick DrawTextBrick(IBrickGraphics graph, string text, Rectangle bounds)
        {
            var b = new TextBrick { Text = text ?? "", Rect = bounds, Style = (BrickStyle)graph.DefaultBrickStyle.Clone() };
            if (!UsePanelBrickDisableDrawing) graph.DrawBrick(b, bounds);
            return b;
        }

        protected virtual void LayoutColumns()
        {
            Columns.Clear();
            int x = 0;
            foreach (var c in View.VisibleColumns) { Columns.Add(new PrintColumnInfo { Column = c, Bounds = new Rectangle(x, 0, c.Width, CurrentRowHeight) }); x += c.Width; }
            fMaxRowWidth = x;
        }

        /// <summary>
        /// Detail views of master rows are not printed by this stub, unlike DevExpress, which can
        /// print expanded details below their master rows.
        /// </summary>
        public override void PrintView(IBrickGraphics graph)
        {
            Graph = graph;
            Y = 0;
            LayoutColumns();
            if (View.OptionsPrint.PrintHeader) PrintHeader(graph);
            var handles = PrintedRows();
            for (int i = 0; i < handles.Count; i++)
            {
                int h = handles[i];
                int level = View.GetRowLevel(h);
                if (View.IsGroupRow(h)) PrintGroupRow(h, level); else PrintDataRow(h, level);
                if (!View.IsGroupRow(h)) PrintRowFooter(h, i + 1 < handles.Count ? handles[i + 1] : GridControl.InvalidRowHandle);
            }
            PrintFooterPanel(graph);
        }

        List<int> PrintedRows()
        {
            var list = new List<int>();
            if (View.GroupedColumns.Count == 0) { list.AddRange(Enumerable.Range(0, View.DataRowCount)); return list; }
            void Add(int h)
            {
                list.Add(h);
                if (View.IsGroupRow(h) && (View.OptionsPrint.ExpandAllGroups || View.GetRowExpanded(h)))
                    for (int i = 0; i < View.GetChildRowCount(h); i++) Add(View.GetChildRowHandle(h, i));
            }
            for (int i = 0; i < View.RowCount; i++) { int h = View.GetVisibleRowHandle(i); if (View.GetRowLevel(h) == 0 && View.IsGroupRow(h)) Add(h); }
            return list;
        }

        protected virtual void PrintHeader(IBrickGraphics graph)
        {
            SetDefaultBrickStyle(graph, Bricks["HeaderPanel"]);
            foreach (var pi in Columns)
                DrawTextBrick(graph, pi.Column.Caption, new Rectangle(pi.Bounds.X + Indent, Y + pi.RowIndex * CurrentRowHeight, pi.Bounds.Width, CurrentRowHeight * pi.RowCount));
            Y += CurrentRowHeight * RowLineCount;
        }
        protected virtual void PrintDataRow(int rowHandle, int level)
        {
            SetDefaultBrickStyle(Graph, Bricks["Row"]);
            foreach (var pi in Columns)
                DrawTextBrick(Graph, View.GetRowCellDisplayText(rowHandle, pi.Column), new Rectangle(pi.Bounds.X + Indent, Y + pi.RowIndex * CurrentRowHeight, pi.Bounds.Width, CurrentRowHeight * pi.RowCount));
            Y += CurrentRowHeight * RowLineCount;
        }
        protected virtual void PrintGroupRow(int rowHandle, int level)
        {
            SetDefaultBrickStyle(Graph, Bricks["GroupRow"]);
            int x = Indent + level * ViewViewInfo.LevelIndent;
            DrawTextBrick(Graph, View.GetGroupRowDisplayText(rowHandle), new Rectangle(x, Y, Math.Max(1, fMaxRowWidth - x), CurrentRowHeight));
            Y += CurrentRowHeight;
        }
        /// <summary>After a data row: the footers of the groups that end there.</summary>
        protected virtual void PrintRowFooter(int prevRowHandle, int rowHandle)
        {
            if (!View.OptionsPrint.PrintGroupFooter || View.GroupSummary.Count == 0) return;
            int g = View.GetParentRowHandle(prevRowHandle);
            while (View.IsGroupRow(g))
            {
                if (View.GetParentRowHandle(rowHandle) == g || (View.IsGroupRow(rowHandle) && View.GetRowLevel(rowHandle) > View.GetRowLevel(g))) break;
                SetDefaultBrickStyle(Graph, Bricks["GroupFooter"]);
                bool any = false;
                foreach (var pi in Columns)
                    if (View.IsShowRowFooterCell(g, pi.Column)) { any = true; DrawTextBrick(Graph, View.GetRowFooterCellText(g, pi.Column), new Rectangle(pi.Bounds.X + Indent, Y, pi.Bounds.Width, CurrentRowHeight)); }
                if (any) Y += CurrentRowHeight;
                g = View.GetParentRowHandle(g);
            }
        }
        public virtual void PrintFooterPanel(IBrickGraphics graph)
        {
            if (!View.OptionsPrint.PrintFooter || !View.OptionsView.ShowFooter) return;
            int lines = Columns.Select(p => p.Column.Summary.ActiveCount).DefaultIfEmpty(0).Max();
            if (lines == 0) return;
            SetDefaultBrickStyle(graph, Bricks["FooterPanel"]);
            foreach (var pi in Columns)
                for (int j = 0; j < pi.Column.Summary.Count; j++)
                {
                    var s = pi.Column.Summary[j];
                    DrawTextBrick(graph, s.GetDisplayText(s.SummaryValue, false), new Rectangle(pi.Bounds.X + Indent, Y + j * CurrentRowHeight, pi.Bounds.Width, CurrentRowHeight));
                }
            Y += lines * CurrentRowHeight;
        }
    }

    /// <summary>Prints a banded view: bands over their columns.</summary>
    public partial class BandedGridViewPrintInfo : GridViewPrintInfo
    {
        public BandedGridViewPrintInfo(PrintInfoArgs args) : base(args) { }
        public new BandedGridView View => (BandedGridView)Args.View;
        public List<PrintBandInfo> Bands { get; } = new List<PrintBandInfo>();

        protected override void LayoutColumns()
        {
            Columns.Clear(); Bands.Clear();
            int x = 0;
            int Layout(GridBand band)
            {
                int start = x;
                var cols = band.Columns.Where(c => c.Visible).OrderBy(c => c.VisibleIndex).ToList();
                int rows = Math.Max(1, band.RowCount);
                foreach (var c in cols)
                {
                    Columns.Add(new PrintColumnInfo { Column = c, Bounds = new Rectangle(x, 0, c.Width, CurrentRowHeight), RowIndex = Math.Min(c.RowIndex, rows - 1) });
                    x += c.Width;
                }
                foreach (var child in band.Children.Where(b => b.Visible)) Layout(child);
                if (x == start) x += band.Width;
                Bands.Add(new PrintBandInfo { Band = band, Bounds = new Rectangle(start, 0, x - start, CurrentRowHeight) });
                return x;
            }
            foreach (var b in View.Bands.Where(b => b.Visible)) Layout(b);
            foreach (var c in View.VisibleColumns.Where(c => !Columns.Any(p => p.Column == c)))
            { Columns.Add(new PrintColumnInfo { Column = c, Bounds = new Rectangle(x, 0, c.Width, CurrentRowHeight) }); x += c.Width; }
            RowLineCount = Math.Max(1, Columns.Select(p => p.RowIndex + p.RowCount).DefaultIfEmpty(1).Max());
            fMaxRowWidth = x;
        }
        protected override void PrintHeader(IBrickGraphics graph)
        {
            SetDefaultBrickStyle(graph, Bricks["BandPanel"]);
            if (View.OptionsPrint.PrintBandHeader)
            {
                foreach (var b in Bands.Where(b => b.Band.ParentBand == null)) DrawTextBrick(graph, b.Band.Caption, new Rectangle(b.Bounds.X + Indent, Y, b.Bounds.Width, CurrentRowHeight));
                Y += CurrentRowHeight;
            }
            base.PrintHeader(graph);
        }
    }
}

namespace DevExpress.XtraGrid.Views.Base
{
    using DevExpress.XtraGrid.Views.Printing;

    public partial class BaseView
    {
        protected virtual BaseViewPrintInfo CreatePrintInfoInstance(PrintInfoArgs args) => new BaseViewPrintInfo(args);
        /// <summary>The view printed as text lines.</summary>
        internal string PrintText()
        {
            var g = new BrickGraphics();
            CreatePrintInfoInstance(new PrintInfoArgs(this)).PrintView(g);
            return g.ToText();
        }
    }
}

namespace DevExpress.XtraGrid.Views.Grid
{
    using DevExpress.XtraGrid.Views.Printing;

    public partial class GridView
    {
        protected override BaseViewPrintInfo CreatePrintInfoInstance(PrintInfoArgs args) => new GridViewPrintInfo(args);
    }
}

namespace DevExpress.XtraGrid.Views.BandedGrid
{
    using DevExpress.XtraGrid.Views.Printing;

    public partial class BandedGridView
    {
        protected override BaseViewPrintInfo CreatePrintInfoInstance(PrintInfoArgs args) => new BandedGridViewPrintInfo(args);
    }
}

namespace DevExpress.XtraGrid
{
    public partial class GridControl : IPlainTextPrintable
    {
        string IPlainTextPrintable.GetPrintText() => MainView.PrintText();
        string IPlainTextPrintable.GetHtmlTable() => ToHtmlTable();
    }

    public partial class GridSummaryItem
    {
        public string GetDisplayText(object value, bool forGroup) => GetDisplayText(value);
    }
}
