// Stand-in for FlexCell's cell, range, row, column, combo box and page setup objects: they keep what the code sets on the grid.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Globalization;
using System.Linq;
using System.Text;

namespace FlexCell
{
    /// <summary>Line styles of a cell's or range's edges, set as Border(edge) = style.</summary>
    public class BorderSet
    {
        private readonly Grid grid;
        private readonly int r1, c1, r2, c2;
        internal BorderSet(Grid grid, int r1, int c1, int r2, int c2) { this.grid = grid; this.r1 = r1; this.c1 = c1; this.r2 = r2; this.c2 = c2; }

        public LineStyleEnum this[EdgeEnum edge]
        {
            get
            {
                Cell c = grid.RawCell(r1, c1);
                return edge.HasFlag(EdgeEnum.Left) ? c.left : edge.HasFlag(EdgeEnum.Top) ? c.top : edge.HasFlag(EdgeEnum.Right) ? c.right : c.bottom;
            }
            set
            {
                for (int r = r1; r <= r2; r++)
                    for (int c = c1; c <= c2; c++)
                    {
                        Cell x = grid.RawCell(r, c);
                        if (x == null) continue;
                        if (edge.HasFlag(EdgeEnum.Left) && c == c1 || edge.HasFlag(EdgeEnum.InsideVertical) && c > c1) x.left = value;
                        if (edge.HasFlag(EdgeEnum.Right) && c == c2 || edge.HasFlag(EdgeEnum.InsideVertical) && c < c2) x.right = value;
                        if (edge.HasFlag(EdgeEnum.Top) && r == r1 || edge.HasFlag(EdgeEnum.InsideHorizontal) && r > r1) x.top = value;
                        if (edge.HasFlag(EdgeEnum.Bottom) && r == r2 || edge.HasFlag(EdgeEnum.InsideHorizontal) && r < r2) x.bottom = value;
                    }
                grid.Redraw();
            }
        }
    }

    public class Cell
    {
        private readonly Grid grid;
        internal int row, col;
        internal string text = "";
        internal LineStyleEnum left, top, right, bottom;
        internal Color? backColor, foreColor;
        internal Font font;
        internal AlignmentEnum? alignment;
        internal bool? locked, wrap;
        internal CellTypeEnum? cellType;
        internal MaskEnum? mask;
        internal string imageKey;

        internal Cell(Grid grid, int row, int col) { this.grid = grid; this.row = row; this.col = col; }

        /// <summary>The cell this one shows as: inside a merged block, the block's first cell.</summary>
        internal Cell Own => grid.Shown(row, col) ?? this;

        public int Row => Own.row;
        public int Col => Own.col;

        public string Text
        {
            get { return Own.text; }
            set { text = value ?? ""; grid.Redraw(); }
        }

        public string Tag { get { return Own.tag; } set { Own.tag = value; } }
        internal string tag = "";
        public string Comment { get { return Own.comment; } set { Own.comment = value; } }
        internal string comment = "";
        public int IntegerValue { get { int v; return int.TryParse(Text, NumberStyles.Any, CultureInfo.CurrentCulture, out v) ? v : (int)SingleValue; } }
        public float SingleValue { get { float v; return float.TryParse(Text.Replace(',', '.'), NumberStyles.Any, CultureInfo.InvariantCulture, out v) ? v : 0; } }
        public bool BooleanValue { get { return Text == "1" || Text.Equals("true", StringComparison.OrdinalIgnoreCase); } }

        public BorderSet Border => new BorderSet(grid, Row, Col, Row, Col);
        public AlignmentEnum Alignment { get { return Own.alignment ?? grid.Column(col)?.Alignment ?? AlignmentEnum.GeneralCenter; } set { Own.alignment = value; grid.Redraw(); } }
        public Color BackColor { get { return Own.backColor ?? Color.Empty; } set { Own.backColor = value; grid.Redraw(); } }
        public Color ForeColor { get { return Own.foreColor ?? grid.ForeColor; } set { Own.foreColor = value; grid.Redraw(); } }
        public void ClearBackColor() { Own.backColor = null; grid.Redraw(); }
        public bool Locked { get { return Own.locked ?? grid.Column(col)?.Locked ?? false; } set { Own.locked = value; } }
        public bool WrapText { get { return Own.wrap ?? false; } set { Own.wrap = value; grid.Redraw(); } }
        public CellTypeEnum CellType { get { return Own.cellType ?? grid.Column(col)?.CellType ?? CellTypeEnum.TextBox; } set { Own.cellType = value; } }
        public MaskEnum Mask { get { return Own.mask ?? grid.Column(col)?.Mask ?? MaskEnum.None; } set { Own.mask = value; } }

        public Font Font { get { return Own.font ?? grid.DefaultFont; } set { Own.font = value; grid.Redraw(); } }
        public bool FontBold { get { return Font.Bold; } set { SetStyle(FontStyle.Bold, value); } }
        public bool FontItalic { get { return Font.Italic; } set { SetStyle(FontStyle.Italic, value); } }
        public bool FontUnderline { get { return Font.Underline; } set { SetStyle(FontStyle.Underline, value); } }
        public string FontName { get { return Font.Name; } set { Font = new Font(value, Font.Size, Font.Style); } }
        public float FontSize { get { return Font.Size; } set { Font = new Font(Font.FontFamily, value, Font.Style); } }
        private void SetStyle(FontStyle s, bool on) { Font = new Font(Font, on ? Font.Style | s : Font.Style & ~s); }

        /// <summary>True when the cell is part of a merged block.</summary>
        public bool MergeCell => grid.MergeOf(row, col) != null;
        public Rectangle Bounds => grid.CellBounds(row, col);
        public void SetImage(string key) { Own.imageKey = key; grid.Redraw(); }
        public void SetFocus() { grid.SetActive(Row, Col); }
    }

    /// <summary>A block of cells (rows FirstRow..LastRow, columns FirstCol..LastCol).</summary>
    public class Range
    {
        private readonly Grid grid;
        internal Range(Grid grid, int r1, int c1, int r2, int c2)
        {
            this.grid = grid;
            FirstRow = Math.Min(r1, r2); LastRow = Math.Max(r1, r2); FirstCol = Math.Min(c1, c2); LastCol = Math.Max(c1, c2);
        }

        public int FirstRow { get; }
        public int FirstCol { get; }
        public int LastRow { get; }
        public int LastCol { get; }

        private IEnumerable<Cell> Cells()
        {
            for (int r = FirstRow; r <= LastRow; r++)
                for (int c = FirstCol; c <= LastCol; c++)
                {
                    Cell x = grid.RawCell(r, c);
                    if (x != null) yield return x;
                }
        }

        private void Each(Action<Cell> a) { foreach (Cell c in Cells()) a(c); grid.Redraw(); }

        public BorderSet Borders => new BorderSet(grid, FirstRow, FirstCol, LastRow, LastCol);
        public AlignmentEnum Alignment { set { Each(c => c.alignment = value); } }
        public Color BackColor { set { Each(c => c.backColor = value); } }
        public Color ForeColor { set { Each(c => c.foreColor = value); } }
        public CellTypeEnum CellType { set { Each(c => c.cellType = value); } }
        public MaskEnum Mask { set { Each(c => c.mask = value); } }
        public bool Locked { set { Each(c => c.locked = value); } }
        public bool WrapText { set { Each(c => c.wrap = value); } }
        public Font Font { set { Each(c => c.font = value); } }
        public bool FontBold { set { Each(c => c.FontBold = value); } }
        public bool FontItalic { set { Each(c => c.FontItalic = value); } }
        public float FontSize { set { Each(c => c.FontSize = value); } }

        public void Merge() { grid.SetMerge(FirstRow, FirstCol, LastRow, LastCol, true); }

        public bool MergeCells
        {
            get { return grid.MergeOf(FirstRow, FirstCol) != null; }
            set { grid.SetMerge(FirstRow, FirstCol, LastRow, LastCol, value); }
        }

        public void ClearText() { Each(c => c.text = ""); }

        public void ClearAll()
        {
            Each(c =>
            {
                c.text = ""; c.tag = ""; c.comment = ""; c.backColor = c.foreColor = null; c.font = null; c.alignment = null;
                c.locked = c.wrap = null; c.cellType = null; c.mask = null; c.imageKey = null;
                c.left = c.top = c.right = c.bottom = LineStyleEnum.None;
            });
        }

        public void SelectCells() { grid.Select(FirstRow, FirstCol, LastRow, LastCol); }

        /// <summary>Copies the block's texts to the clipboard, tab-separated.</summary>
        public void CopyData()
        {
            var sb = new StringBuilder();
            for (int r = FirstRow; r <= LastRow; r++)
                sb.Append(string.Join("\t", Enumerable.Range(FirstCol, LastCol - FirstCol + 1).Select(c => grid.RawCell(r, c)?.text ?? ""))).Append("\r\n");
            System.Windows.Forms.Clipboard.SetText(sb.ToString());
        }

        /// <summary>Pastes tab-separated text from the clipboard from the block's first cell on.</summary>
        public void PasteData()
        {
            if (!System.Windows.Forms.Clipboard.ContainsText()) return;
            string[] lines = System.Windows.Forms.Clipboard.GetText().Replace("\r\n", "\n").TrimEnd('\n').Split('\n');
            for (int i = 0; i < lines.Length; i++)
            {
                string[] parts = lines[i].Split('\t');
                for (int j = 0; j < parts.Length; j++)
                {
                    Cell x = grid.RawCell(FirstRow + i, FirstCol + j);
                    if (x != null && !x.Locked) x.text = parts[j];
                }
            }
            grid.Redraw();
        }
    }

    public class Column
    {
        private readonly Grid grid;
        internal int index;
        internal int width = 64;
        internal bool visible = true;
        internal Column(Grid grid, int index) { this.grid = grid; this.index = index; }

        public int Width { get { return width; } set { width = value; grid.Relayout(); } }
        public bool Visible { get { return visible; } set { visible = value; grid.Relayout(); } }
        public AlignmentEnum Alignment { get; set; } = AlignmentEnum.GeneralCenter;
        public CellTypeEnum CellType { get; set; }
        public MaskEnum Mask { get; set; }
        public bool Locked { get; set; }
        public bool TabStop { get; set; } = true;
        public int DecimalLength { get; set; }
        public int MaxLength { get; set; }

        /// <summary>The width of the widest text in the column.</summary>
        public void AutoFit()
        {
            int w = 10;
            for (int r = 0; r < grid.Rows; r++)
            {
                Cell c = grid.RawCell(r, index);
                if (c != null && c.text != "" && grid.MergeOf(r, index) == null)
                    w = Math.Max(w, System.Windows.Forms.TextRenderer.MeasureText(c.text, c.Font).Width + 6);
            }
            Width = w;
        }

        public void Delete() { grid.DeleteCols(index, 1); }

        /// <summary>Orders the rows below the fixed ones by this column's text (numbers by value).</summary>
        public void Sort(SortEnum order) { grid.SortRows(index, order == SortEnum.Descending); }
    }

    public class Row
    {
        private readonly Grid grid;
        internal int index;
        internal int height;
        internal bool visible = true;
        internal Row(Grid grid, int index, int height) { this.grid = grid; this.index = index; this.height = height; }

        public int Height { get { return height; } set { height = value; grid.Relayout(); } }
        public bool Visible { get { return visible; } set { visible = value; grid.Relayout(); } }

        /// <summary>The height that shows every cell's text of the row, wrapped where the cell wraps.</summary>
        public void AutoFit()
        {
            int h = grid.DefaultRowHeight;
            for (int c = 0; c < grid.Cols; c++)
            {
                Cell x = grid.RawCell(index, c);
                if (x == null || x.text == "" || grid.MergeOf(index, c) != null) continue;
                var flags = System.Windows.Forms.TextFormatFlags.WordBreak;
                var size = System.Windows.Forms.TextRenderer.MeasureText(x.text, x.Font, new Size(x.WrapText ? Math.Max(1, grid.Column(c).Width - 4) : int.MaxValue, 0), flags);
                h = Math.Max(h, size.Height + 4);
            }
            Height = h;
        }

        public void Delete() { grid.DeleteRows(index, 1); }
    }

    /// <summary>The drop-down list of a combo-box column (a WinForms combo box that keeps the list).</summary>
    public class ComboBox : System.Windows.Forms.ComboBox
    {
        public bool Locked { get; set; } = true;
        public bool AutoComplete { get; set; }
        public int DropDownRows { get { return MaxDropDownItems; } set { MaxDropDownItems = Math.Max(1, value); } }
    }

    public class ImageCollection
    {
        internal readonly Dictionary<string, Image> images = new Dictionary<string, Image>();
        public void Add(Image image, object key) { images[Convert.ToString(key)] = image; }
        public int Count => images.Count;
        public void Clear() { images.Clear(); }
    }

    /// <summary>Print settings of the grid, kept as set.</summary>
    public class PageSetup
    {
        public bool BlackAndWhite { get; set; }
        public bool Landscape { get; set; }
        public bool CenterHorizontally { get; set; }
        public bool CenterVertically { get; set; }
        public bool PrintFixedColumn { get; set; } = true;
        public bool PrintFixedRow { get; set; } = true;
        public bool PrintGridLines { get; set; } = true;
        public string PrinterName { get; set; } = "";
        public int Zoom { get; set; } = 100;
        public float TopMargin { get; set; }
        public float BottomMargin { get; set; }
        public float LeftMargin { get; set; }
        public float RightMargin { get; set; }
        public float HeaderMargin { get; set; }
        public float FooterMargin { get; set; }
        public string LeftHeader { get; set; } = "";
        public string CenterHeader { get; set; } = "";
        public string RightHeader { get; set; } = "";
        public string LeftFooter { get; set; } = "";
        public string CenterFooter { get; set; } = "";
        public string RightFooter { get; set; } = "";
        public Font LeftHeaderFont { get; set; }
    }
}
