// Stand-in for the FlexCell.Grid WinForms control: keeps cell texts, merges, sizes, alignment and borders, draws a plain grid, edits cells and raises its events.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Text;
using System.Windows.Forms;
using System.Xml.Linq;

namespace FlexCell
{
    public partial class Grid : ScrollableControl
    {
        public class CellChangeEventArgs : EventArgs { public CellChangeEventArgs(int row, int col) { Row = row; Col = col; } public int Row { get; } public int Col { get; } }
        public class RowColChangeEventArgs : EventArgs { public RowColChangeEventArgs(int row, int col) { Row = row; Col = col; } public int Row { get; } public int Col { get; } }
        public class ComboDropDownEventArgs : EventArgs { public ComboDropDownEventArgs(int row, int col) { Row = row; Col = col; } public int Row { get; } public int Col { get; } }
        public class SelChangeEventArgs : EventArgs
        {
            public SelChangeEventArgs(int r1, int c1, int r2, int c2) { FirstRow = r1; FirstCol = c1; LastRow = r2; LastCol = c2; }
            public int FirstRow { get; } public int FirstCol { get; } public int LastRow { get; } public int LastCol { get; }
        }
        public class OwnerDrawCellEventArgs : EventArgs
        {
            public OwnerDrawCellEventArgs(int row, int col, Graphics g, Rectangle bounds) { Row = row; Col = col; Graphics = g; Bounds = bounds; }
            public int Row { get; } public int Col { get; } public Graphics Graphics { get; } public Rectangle Bounds { get; }
            public bool Handled { get; set; }
        }

        public event EventHandler<CellChangeEventArgs> CellChange;
        public event EventHandler<RowColChangeEventArgs> RowColChange;
        public event EventHandler<SelChangeEventArgs> SelChange;
        public event EventHandler<ComboDropDownEventArgs> ComboDropDown;
        public event EventHandler<OwnerDrawCellEventArgs> OwnerDrawCell;

        private readonly Dictionary<long, Cell> cells = new Dictionary<long, Cell>();
        private readonly List<Row> rows = new List<Row>();
        private readonly List<Column> cols = new List<Column>();
        private readonly Dictionary<int, ComboBox> combos = new Dictionary<int, ComboBox>();
        private readonly List<Rectangle> merges = new List<Rectangle>(); // X = first col, Y = first row, Right/Bottom exclusive
        private bool autoRedraw = true;
        private Control editor;
        private int activeRow = 1, activeCol = 1;

        public Grid()
        {
            SetStyle(ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer | ControlStyles.UserPaint | ControlStyles.Selectable, true);
            AutoScroll = true;
            BackColor = Color.White;
            Rows = 10; Cols = 5;
        }

        private static long Key(int r, int c) => (long)r << 32 | (uint)c;

        // ---- size and layout ----
        public int DefaultRowHeight { get; set; } = 18;
        public new Font DefaultFont { get; set; } = new Font("Arial", 9);
        public int FixedRows { get; set; } = 1;
        public int FixedCols { get; set; } = 1;
        /// <summary>
        /// FrozenRows and FrozenCols are only stored: no layout, scrolling or drawing code reads
        /// them, so in this stub frozen rows and columns scroll away with the rest, unlike
        /// FlexCell, which keeps them in view while the grid scrolls.
        /// </summary>
        public int FrozenRows { get; set; }
        public int FrozenCols { get; set; }

        public int Rows
        {
            get { return rows.Count; }
            set
            {
                while (rows.Count < value) rows.Add(new Row(this, rows.Count, DefaultRowHeight));
                if (rows.Count > value) DeleteRows(value, rows.Count - value);
                Relayout();
            }
        }

        public int Cols
        {
            get { return cols.Count; }
            set
            {
                while (cols.Count < value) cols.Add(new Column(this, cols.Count));
                if (cols.Count > value) DeleteCols(value, cols.Count - value);
                Relayout();
            }
        }

        public Row Row(int row) => row >= 0 && row < rows.Count ? rows[row] : null;
        public Column Column(int col) => col >= 0 && col < cols.Count ? cols[col] : null;

        /// <summary>The cell at (row, col); Nothing outside the grid. Inside a merged block it shows and formats as the
        /// block's first cell, while text written to it stays its own (the block shows its first cell's text).</summary>
        public Cell Cell(int row, int col) => RawCell(row, col);

        /// <summary>The cell shown at (row, col): inside a merged block, the block's first cell.</summary>
        internal Cell Shown(int row, int col)
        {
            Rectangle? m = MergeOf(row, col);
            return m.HasValue ? RawCell(m.Value.Y, m.Value.X) : RawCell(row, col);
        }

        internal Cell RawCell(int row, int col)
        {
            if (row < 0 || col < 0 || row >= rows.Count || col >= cols.Count) return null;
            Cell c;
            if (!cells.TryGetValue(Key(row, col), out c)) cells[Key(row, col)] = c = new Cell(this, row, col);
            return c;
        }

        public Range Range(int firstRow, int firstCol, int lastRow, int lastCol) => new Range(this, firstRow, firstCol, lastRow, lastCol);

        public ComboBox ComboBox(int col)
        {
            ComboBox cb;
            if (!combos.TryGetValue(col, out cb)) combos[col] = cb = new ComboBox();
            return cb;
        }

        public ImageCollection Images { get; } = new ImageCollection();
        public Form ParentForm => FindForm();
        public PageSetup PageSetup { get; } = new PageSetup();

        internal Rectangle? MergeOf(int row, int col)
        {
            foreach (Rectangle m in merges) if (m.Contains(col, row)) return m;
            return null;
        }

        internal void SetMerge(int r1, int c1, int r2, int c2, bool merge)
        {
            var area = Rectangle.FromLTRB(c1, r1, c2 + 1, r2 + 1);
            merges.RemoveAll(m => m.IntersectsWith(area));
            if (merge && (r2 > r1 || c2 > c1)) merges.Add(area);
            Redraw();
        }

        public void InsertRow(int row, int count)
        {
            Shift(true, row, count);
            for (int i = 0; i < count; i++) rows.Insert(Math.Min(row, rows.Count), new Row(this, row, DefaultRowHeight));
            Renumber();
        }

        public void InsertCol(int col, int count)
        {
            Shift(false, col, count);
            for (int i = 0; i < count; i++) cols.Insert(Math.Min(col, cols.Count), new Column(this, col));
            Renumber();
        }

        internal void DeleteRows(int row, int count)
        {
            foreach (long k in cells.Keys.Where(k => (int)(k >> 32) >= row && (int)(k >> 32) < row + count).ToList()) cells.Remove(k);
            Shift(true, row + count, -count);
            rows.RemoveRange(row, Math.Min(count, rows.Count - row));
            Renumber();
        }

        internal void DeleteCols(int col, int count)
        {
            foreach (long k in cells.Keys.Where(k => (int)k >= col && (int)k < col + count).ToList()) cells.Remove(k);
            Shift(false, col + count, -count);
            cols.RemoveRange(col, Math.Min(count, cols.Count - col));
            Renumber();
        }

        /// <summary>Moves the cells and merges at or after index by delta rows (or columns).</summary>
        private void Shift(bool byRow, int index, int delta)
        {
            var moved = cells.Values.Where(c => (byRow ? c.row : c.col) >= index).ToList();
            foreach (Cell c in moved) cells.Remove(Key(c.row, c.col));
            foreach (Cell c in moved) { if (byRow) c.row += delta; else c.col += delta; cells[Key(c.row, c.col)] = c; }
            for (int i = 0; i < merges.Count; i++)
            {
                Rectangle m = merges[i];
                if (byRow && m.Y >= index) m.Y += delta; else if (!byRow && m.X >= index) m.X += delta;
                merges[i] = m;
            }
        }

        private void Renumber()
        {
            for (int i = 0; i < rows.Count; i++) rows[i].index = i;
            for (int i = 0; i < cols.Count; i++) cols[i].index = i;
            Relayout();
        }

        internal void SortRows(int col, bool descending)
        {
            int first = FixedRows;
            var order = Enumerable.Range(first, Math.Max(0, rows.Count - first)).ToList();
            Func<int, string> text = r => RawCell(r, col).text;
            Func<int, IComparable> key = r => { double d; return double.TryParse(text(r), NumberStyles.Any, CultureInfo.CurrentCulture, out d) ? (IComparable)d : text(r); };
            var sorted = (descending ? order.OrderByDescending(r => key(r) is double ? 0 : 1).ThenByDescending(key) : order.OrderBy(r => key(r) is double ? 0 : 1).ThenBy(key)).ToList();
            var moved = cells.Values.Where(c => c.row >= first).ToList();
            foreach (Cell c in moved) cells.Remove(Key(c.row, c.col));
            var newRows = sorted.Select(r => rows[r]).ToList();
            foreach (Cell c in moved) { c.row = first + sorted.IndexOf(c.row); cells[Key(c.row, c.col)] = c; }
            for (int i = 0; i < newRows.Count; i++) rows[first + i] = newRows[i];
            Renumber();
        }

        // ---- look ----
        public bool AutoRedraw { get { return autoRedraw; } set { autoRedraw = value; if (value) Relayout(); } }
        public Color BackColor1 { get; set; } = Color.White;
        public Color BackColor2 { get; set; } = Color.White;
        public Color BackColorBkg { get; set; } = SystemColors.AppWorkspace;
        public Color BackColorFixed { get; set; } = SystemColors.Control;
        public Color BackColorFixedSel { get; set; } = SystemColors.ControlDark;
        public Color BackColorSel { get; set; } = Color.FromArgb(200, 220, 255);
        public Color GridColor { get; set; } = Color.LightGray;
        public Color BorderColor { get; set; } = Color.Gray;
        public Color CellBorderColor { get; set; } = Color.Black;
        public Color CellBorderColorFixed { get; set; } = Color.Gray;
        public Color CommentIndicatorColor { get; set; } = Color.Red;
        public bool BoldFixedCell { get; set; } = true;
        public BorderStyleEnum BorderStyle { get; set; } = BorderStyleEnum.FixedSingle;
        public DrawModeEnum DrawMode { get; set; }
        /// <summary>
        /// Only stored: this stub has no mouse resizing of rows or columns, whatever this is set
        /// to, unlike FlexCell, where it lets the user drag row and column edges.
        /// </summary>
        public ResizeEnum AllowUserResizing { get; set; } = ResizeEnum.Both;
        /// <summary>
        /// Only stored: pressing Enter commits an open edit but leaves the active cell where it
        /// was, unlike FlexCell, which moves the active cell in the direction set here.
        /// </summary>
        public MoveToEnum EnterKeyMoveTo { get; set; } = MoveToEnum.NextRow;
        public bool DisplayFocusRect { get; set; } = true;
        public bool DisplayRowArrow { get; set; }
        /// <summary>
        /// Only stored: this stub never draws row numbers in the fixed column, unlike FlexCell,
        /// which shows them when this is true.
        /// </summary>
        public bool DisplayRowNumber { get; set; }
        /// <summary>The last column reaches the grid's right edge (the code turns it off where it does not want it).</summary>
        public bool ExtendLastCol { get; set; } = true;
        public bool MultiSelect { get; set; } = true;
        public Image CheckedImage { get; set; }
        public Image UncheckedImage { get; set; }
        /// <summary>
        /// The setter ignores its value, so setting TopRow does not scroll in this stub, unlike
        /// FlexCell, where it scrolls that row to the top.
        /// </summary>
        public int TopRow { get { return RowAt(FixedHeight() - AutoScrollPosition.Y + 1); } set { } }

        /// <summary>The selected cells; before any selection, the active cell (a grid always has one).</summary>
        public Range Selection { get => selection ?? new Range(this, activeRow, activeCol, activeRow, activeCol); private set => selection = value; }
        private Range selection;
        public Cell ActiveCell => Shown(activeRow, activeCol);

        internal void Redraw() { if (autoRedraw) Invalidate(); }

        private int[] rowTop, colLeft; // offsets of each row and column (hidden ones take no room), made again after a change

        private void MakeOffsets()
        {
            if (rowTop != null) return;
            rowTop = new int[rows.Count + 1]; colLeft = new int[cols.Count + 1];
            for (int r = 0; r < rows.Count; r++) rowTop[r + 1] = rowTop[r] + (rows[r].visible ? rows[r].height : 0);
            for (int c = 0; c < cols.Count; c++) colLeft[c + 1] = colLeft[c] + (cols[c].visible ? cols[c].width : 0);
        }

        internal void Relayout()
        {
            rowTop = colLeft = null;
            if (!autoRedraw) return;
            AutoScrollMinSize = new Size(cols.Where(c => c.visible).Sum(c => c.width), rows.Where(r => r.visible).Sum(r => r.height));
            Invalidate();
        }

        private int FixedHeight() => rows.Take(FixedRows).Where(r => r.visible).Sum(r => r.height);
        private int FixedWidth() => cols.Take(FixedCols).Where(c => c.visible).Sum(c => c.width);

        private int ColX(int col) { MakeOffsets(); return colLeft[Math.Min(col, cols.Count)] + (col >= FixedCols ? AutoScrollPosition.X : 0); }
        private int RowY(int row) { MakeOffsets(); return rowTop[Math.Min(row, rows.Count)] + (row >= FixedRows ? AutoScrollPosition.Y : 0); }

        internal Rectangle CellBounds(int row, int col)
        {
            Rectangle? m = MergeOf(row, col);
            int r1 = m?.Y ?? row, c1 = m?.X ?? col, r2 = m.HasValue ? m.Value.Bottom - 1 : row, c2 = m.HasValue ? m.Value.Right - 1 : col;
            if (r2 >= rows.Count || c2 >= cols.Count) return Rectangle.Empty;
            MakeOffsets();
            int w = colLeft[c2 + 1] - colLeft[c1];
            if (ExtendLastCol && c2 == cols.FindLastIndex(c => c.visible)) w = Math.Max(w, ClientSize.Width - ColX(c1));
            return new Rectangle(ColX(c1), RowY(r1), w, rowTop[r2 + 1] - rowTop[r1]);
        }

        private int RowAt(int y)
        {
            for (int r = 0; r < rows.Count; r++) { if (!rows[r].visible) continue; int top = RowY(r); if (y >= top && y < top + rows[r].height) return r; }
            return -1;
        }

        private int ColAt(int x)
        {
            for (int c = 0; c < cols.Count; c++) { if (!cols[c].visible) continue; int left = ColX(c); if (x >= left && x < left + cols[c].width) return c; }
            return -1;
        }

        private static Pen PenFor(LineStyleEnum s, Color color)
        {
            var p = new Pen(color, s == LineStyleEnum.Thick ? 2 : 1);
            if (s == LineStyleEnum.Dot) p.DashStyle = System.Drawing.Drawing2D.DashStyle.Dot;
            if (s == LineStyleEnum.Dash) p.DashStyle = System.Drawing.Drawing2D.DashStyle.Dash;
            return p;
        }

        private static ContentAlignment Align(AlignmentEnum a)
        {
            switch (a)
            {
                case AlignmentEnum.LeftTop: case AlignmentEnum.GeneralTop: return ContentAlignment.TopLeft;
                case AlignmentEnum.LeftBottom: case AlignmentEnum.GeneralBottom: return ContentAlignment.BottomLeft;
                case AlignmentEnum.CenterTop: return ContentAlignment.TopCenter;
                case AlignmentEnum.CenterCenter: return ContentAlignment.MiddleCenter;
                case AlignmentEnum.CenterBottom: return ContentAlignment.BottomCenter;
                case AlignmentEnum.RightTop: return ContentAlignment.TopRight;
                case AlignmentEnum.RightCenter: return ContentAlignment.MiddleRight;
                case AlignmentEnum.RightBottom: return ContentAlignment.BottomRight;
                default: return ContentAlignment.MiddleLeft;
            }
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            if (!autoRedraw) return;
            Graphics g = e.Graphics;
            g.Clear(BackColorBkg.A == 255 ? BackColorBkg : BackColor); // a transparent background shows the grid's own colour
            var done = new HashSet<long>();
            for (int r = 0; r < rows.Count; r++)
            {
                if (!rows[r].visible || r >= FixedRows && (RowY(r) > e.ClipRectangle.Bottom || RowY(r + 1) < e.ClipRectangle.Top - 2000)) continue;
                for (int c = 0; c < cols.Count; c++)
                {
                    if (!cols[c].visible || c >= FixedCols && (ColX(c) > e.ClipRectangle.Right || ColX(c + 1) < e.ClipRectangle.Left - 2000)) continue;
                    Rectangle? m = MergeOf(r, c);
                    int r0 = m?.Y ?? r, c0 = m?.X ?? c;
                    if (!done.Add(Key(r0, c0))) continue;
                    Rectangle b = CellBounds(r0, c0);
                    if (b.Width <= 0 || b.Height <= 0 || !b.IntersectsWith(e.ClipRectangle)) continue;
                    DrawCell(g, RawCell(r0, c0), b, r0 < FixedRows || c0 < FixedCols);
                }
            }
            foreach (Cell x in cells.Values.ToList())
            {
                if (x.row >= rows.Count || x.col >= cols.Count || !rows[x.row].visible || !cols[x.col].visible) continue;
                Rectangle b = CellBounds(x.row, x.col);
                Rectangle raw = new Rectangle(ColX(x.col), RowY(x.row), cols[x.col].width, rows[x.row].height);
                if (x.left != LineStyleEnum.None && raw.Left == b.Left) using (Pen p = PenFor(x.left, CellBorderColor)) g.DrawLine(p, raw.Left, raw.Top, raw.Left, raw.Bottom - 1);
                if (x.top != LineStyleEnum.None && raw.Top == b.Top) using (Pen p = PenFor(x.top, CellBorderColor)) g.DrawLine(p, raw.Left, raw.Top, raw.Right - 1, raw.Top);
                if (x.right != LineStyleEnum.None && raw.Right == b.Right) using (Pen p = PenFor(x.right, CellBorderColor)) g.DrawLine(p, raw.Right - 1, raw.Top, raw.Right - 1, raw.Bottom - 1);
                if (x.bottom != LineStyleEnum.None && raw.Bottom == b.Bottom) using (Pen p = PenFor(x.bottom, CellBorderColor)) g.DrawLine(p, raw.Left, raw.Bottom - 1, raw.Right - 1, raw.Bottom - 1);
            }
            if (BorderStyle != BorderStyleEnum.None) using (var p = new Pen(BorderColor)) g.DrawRectangle(p, 0, 0, Width - 1, Height - 1);
        }

        private void DrawCell(Graphics g, Cell x, Rectangle b, bool isFixed)
        {
            if (DrawMode == DrawModeEnum.OwnerDraw && OwnerDrawCell != null)
            {
                var a = new OwnerDrawCellEventArgs(x.row, x.col, g, b);
                OwnerDrawCell(this, a);
                if (a.Handled) return;
            }
            bool selected = selection != null && x.row >= Selection.FirstRow && x.row <= Selection.LastRow && x.col >= Selection.FirstCol && x.col <= Selection.LastCol;
            Color back = x.backColor ?? (isFixed ? BackColorFixed : selected && BackColorSel.A > 0 ? BackColorSel : (x.row % 2 == 0 ? BackColor2 : BackColor1));
            using (var br = new SolidBrush(back)) g.FillRectangle(br, b);
            using (var p = new Pen(isFixed ? CellBorderColorFixed : GridColor)) g.DrawRectangle(p, b.X, b.Y, b.Width - 1, b.Height - 1);
            Image img;
            if (x.imageKey != null && Images.images.TryGetValue(x.imageKey, out img)) g.DrawImage(img, b.X + 2, b.Y + (b.Height - img.Height) / 2);
            if (x.CellType == CellTypeEnum.CheckBox)
            {
                var box = new Rectangle(b.X + (b.Width - 12) / 2, b.Y + (b.Height - 12) / 2, 12, 12);
                Image ci = x.BooleanValue ? CheckedImage : UncheckedImage;
                if (ci != null) g.DrawImage(ci, box.Location); else ControlPaint.DrawCheckBox(g, box, x.BooleanValue ? ButtonState.Checked | ButtonState.Flat : ButtonState.Flat);
                return;
            }
            Font f = isFixed && BoldFixedCell && x.font == null ? new Font(x.Font, FontStyle.Bold) : x.Font;
            var flags = TextFormatFlags.EndEllipsis | (x.WrapText ? TextFormatFlags.WordBreak : TextFormatFlags.SingleLine);
            ContentAlignment al = Align(x.Alignment);
            if (al.ToString().EndsWith("Center")) flags |= TextFormatFlags.HorizontalCenter; else if (al.ToString().EndsWith("Right")) flags |= TextFormatFlags.Right;
            if (al.ToString().StartsWith("Middle")) flags |= TextFormatFlags.VerticalCenter; else if (al.ToString().StartsWith("Bottom")) flags |= TextFormatFlags.Bottom;
            TextRenderer.DrawText(g, x.text, f, Rectangle.Inflate(b, -2, -1), x.foreColor ?? ForeColor, flags);
            if (x.Comment != "") using (var br = new SolidBrush(CommentIndicatorColor)) g.FillPolygon(br, new[] { new Point(b.Right - 6, b.Top), new Point(b.Right - 1, b.Top), new Point(b.Right - 1, b.Top + 5) });
        }

        protected override void OnScroll(ScrollEventArgs se) { base.OnScroll(se); Invalidate(); }

        // ---- selection and editing ----
        private int anchorRow, anchorCol, dragRow, dragCol;

        internal void SetActive(int row, int col)
        {
            if (row < 0 || col < 0) return;
            bool changed = row != activeRow || col != activeCol;
            activeRow = row; activeCol = col;
            if (changed) RowColChange?.Invoke(this, new RowColChangeEventArgs(row, col));
        }

        /// <summary>Selects the cells from (r1, c1) to (r2, c2) and every merged block that they touch, whole, as a mouse selects.</summary>
        private void SelectWithMerges(int r1, int c1, int r2, int c2)
        {
            Rectangle area = Rectangle.FromLTRB(Math.Min(c1, c2), Math.Min(r1, r2), Math.Max(c1, c2) + 1, Math.Max(r1, r2) + 1);
            for (bool grown = true; grown;)
            {
                grown = false;
                foreach (Rectangle m in merges) if (m.IntersectsWith(area) && !area.Contains(m)) { area = Rectangle.Union(area, m); grown = true; }
            }
            Select(area.Y, area.X, area.Bottom - 1, area.Right - 1);
        }

        internal void Select(int r1, int c1, int r2, int c2)
        {
            Selection = new Range(this, r1, c1, r2, c2);
            SelChange?.Invoke(this, new SelChangeEventArgs(Selection.FirstRow, Selection.FirstCol, Selection.LastRow, Selection.LastCol));
            Redraw();
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            CommitEdit();
            Focus();
            int r = RowAt(e.Y), c = ColAt(e.X);
            if (r >= 0 && c >= 0)
            {
                anchorRow = dragRow = r; anchorCol = dragCol = c;
                SetActive(r, c);
                SelectWithMerges(r, c, r, c);
                Cell x = Shown(r, c);
                if (x.CellType == CellTypeEnum.CheckBox && !x.Locked && r >= FixedRows && c >= FixedCols)
                    SetText(x, x.BooleanValue ? "0" : "1");
            }
            base.OnMouseDown(e);
        }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            if (e.Button == MouseButtons.Left && MultiSelect)
            {
                int r = RowAt(e.Y), c = ColAt(e.X);
                if (r >= 0 && c >= 0 && (r != dragRow || c != dragCol)) { dragRow = r; dragCol = c; SelectWithMerges(anchorRow, anchorCol, r, c); }
            }
            base.OnMouseMove(e);
        }

        protected override void OnDoubleClick(EventArgs e) { BeginEdit(null); base.OnDoubleClick(e); }

        protected override void OnKeyPress(KeyPressEventArgs e)
        {
            base.OnKeyPress(e);
            if (!e.Handled && !char.IsControl(e.KeyChar)) BeginEdit(e.KeyChar.ToString());
        }

        protected override bool IsInputKey(Keys keyData) => (keyData & Keys.KeyCode) >= Keys.Left && (keyData & Keys.KeyCode) <= Keys.Down || base.IsInputKey(keyData);

        protected override void OnKeyDown(KeyEventArgs e)
        {
            base.OnKeyDown(e);
            if (e.Handled) return;
            int r = activeRow, c = activeCol;
            switch (e.KeyCode)
            {
                case Keys.Up: r = Math.Max(FixedRows, r - 1); break;
                case Keys.Down: r = Math.Min(rows.Count - 1, r + 1); break;
                case Keys.Left: c = Math.Max(FixedCols, c - 1); break;
                case Keys.Right: c = Math.Min(cols.Count - 1, c + 1); break;
                case Keys.F2: BeginEdit(null); return;
                case Keys.Delete: Cell x = Shown(r, c); if (x != null && !x.Locked) SetText(x, ""); return;
                default: return;
            }
            SetActive(r, c);
            Select(r, c, r, c);
        }

        private void SetText(Cell x, string text)
        {
            if (x.text == text) return;
            x.text = text;
            Redraw();
            CellChange?.Invoke(this, new CellChangeEventArgs(x.row, x.col));
        }

        /// <summary>Opens a text box (or the column's combo box) over the active cell when it may be edited.</summary>
        private void BeginEdit(string typed)
        {
            Cell x = Shown(activeRow, activeCol);
            if (x == null || x.Locked || activeRow < FixedRows || activeCol < FixedCols || x.CellType == CellTypeEnum.CheckBox) return;
            Rectangle b = CellBounds(x.row, x.col);
            if (x.CellType == CellTypeEnum.ComboBox)
            {
                ComboBox src = ComboBox(x.col);
                var cb = new System.Windows.Forms.ComboBox { Bounds = b, Font = x.Font, Text = x.text, DropDownStyle = src.Locked ? ComboBoxStyle.DropDownList : ComboBoxStyle.DropDown };
                cb.Items.AddRange(src.Items.Cast<object>().ToArray());
                cb.SelectedIndex = cb.Items.IndexOf(x.text);
                cb.SelectedIndexChanged += (s, a) => src.SelectedIndex = cb.SelectedIndex;
                ComboDropDown?.Invoke(this, new ComboDropDownEventArgs(x.row, x.col));
                editor = cb;
            }
            else
            {
                var tb = new TextBox { Bounds = b, Font = x.Font, Text = typed ?? x.text, BorderStyle = System.Windows.Forms.BorderStyle.None, Multiline = x.WrapText };
                if (Column(x.col).MaxLength > 0) tb.MaxLength = Column(x.col).MaxLength;
                tb.SelectionStart = tb.Text.Length;
                editor = tb;
            }
            editor.Tag = x;
            editor.KeyDown += (s, a) =>
            {
                if (a.KeyCode == Keys.Enter && !(editor is TextBox t && t.Multiline && a.Shift)) { CommitEdit(); a.Handled = true; Focus(); }
                else if (a.KeyCode == Keys.Escape) { CancelEdit(); Focus(); }
            };
            editor.Leave += (s, a) => CommitEdit();
            Controls.Add(editor);
            editor.Focus();
        }

        private void CommitEdit()
        {
            Control ed = editor;
            if (ed == null) return;
            editor = null;
            var x = (Cell)ed.Tag;
            Controls.Remove(ed);
            SetText(x, ed.Text);
            ed.Dispose();
        }

        private void CancelEdit()
        {
            Control ed = editor;
            editor = null;
            if (ed != null) { Controls.Remove(ed); ed.Dispose(); }
        }

        // ---- files, export and print ----
        /// <summary>Saves cells, merges and sizes as XML (the stand-in's own form of a .flx file).</summary>
        public bool SaveFile(string fileName)
        {
            // Only the row and column sizes, the merges and the cell texts are written. Colours,
            // fonts, alignment, borders, cell types and locks are lost, unlike FlexCell's own
            // file, which keeps cell formats.
            var root = new XElement("FlexCell", new XAttribute("Rows", Rows), new XAttribute("Cols", Cols),
                new XAttribute("FixedRows", FixedRows), new XAttribute("FixedCols", FixedCols),
                cols.Select(c => new XElement("Col", new XAttribute("W", c.width), new XAttribute("V", c.visible))),
                rows.Select(r => new XElement("Row", new XAttribute("H", r.height), new XAttribute("V", r.visible))),
                merges.Select(m => new XElement("Merge", new XAttribute("R1", m.Y), new XAttribute("C1", m.X), new XAttribute("R2", m.Bottom - 1), new XAttribute("C2", m.Right - 1))),
                cells.Values.Where(c => c.text != "").Select(c => new XElement("Cell", new XAttribute("R", c.row), new XAttribute("C", c.col), c.text)));
            root.Save(fileName);
            return true;
        }

        /// <summary>Opens a file written by SaveFile.</summary>
        public bool OpenFile(string fileName)
        {
            XElement root = XDocument.Load(fileName).Root;
            cells.Clear(); merges.Clear(); rows.Clear(); cols.Clear();
            bool redraw = autoRedraw;
            autoRedraw = false;
            Rows = (int)root.Attribute("Rows"); Cols = (int)root.Attribute("Cols");
            FixedRows = (int)root.Attribute("FixedRows"); FixedCols = (int)root.Attribute("FixedCols");
            int i = 0;
            foreach (XElement c in root.Elements("Col")) { cols[i].width = (int)c.Attribute("W"); cols[i++].visible = (bool)c.Attribute("V"); }
            i = 0;
            foreach (XElement r in root.Elements("Row")) { rows[i].height = (int)r.Attribute("H"); rows[i++].visible = (bool)r.Attribute("V"); }
            foreach (XElement m in root.Elements("Merge")) SetMerge((int)m.Attribute("R1"), (int)m.Attribute("C1"), (int)m.Attribute("R2"), (int)m.Attribute("C2"), true);
            foreach (XElement c in root.Elements("Cell")) RawCell((int)c.Attribute("R"), (int)c.Attribute("C")).text = c.Value;
            autoRedraw = redraw;
            Relayout();
            return true;
        }

        /// <summary>Writes the visible cells as an Excel workbook (Excel 2003 XML) with merges and column widths.</summary>
        public bool ExportToExcel(string fileName, bool exportFixedRow = true, bool exportFixedCol = true)
        {
            var book = new OfficeStandIn.Excel.Application().Workbooks.Add();
            OfficeStandIn.Excel.Worksheet sh = book.ActiveSheet;
            int r0 = exportFixedRow ? 0 : FixedRows, c0 = exportFixedCol ? 0 : FixedCols;
            var rowMap = Enumerable.Range(r0, Math.Max(0, rows.Count - r0)).Where(r => rows[r].visible).Select((r, i) => new { r, i }).ToDictionary(p => p.r, p => p.i + 1);
            var colMap = Enumerable.Range(c0, Math.Max(0, cols.Count - c0)).Where(c => cols[c].visible).Select((c, i) => new { c, i }).ToDictionary(p => p.c, p => p.i + 1);
            foreach (var c in colMap) sh.Columns(c.Value).ColumnWidth = cols[c.Key].width / 7.0;
            foreach (Cell x in cells.Values)
                if (x.text != "" && rowMap.ContainsKey(x.row) && colMap.ContainsKey(x.col)) sh.Cells(rowMap[x.row], colMap[x.col]).Value = x.text;
            foreach (Rectangle m in merges)
            {
                var rs = Enumerable.Range(m.Y, m.Height).Where(rowMap.ContainsKey).ToList();
                var cs = Enumerable.Range(m.X, m.Width).Where(colMap.ContainsKey).ToList();
                if (rs.Count > 0 && cs.Count > 0) sh.Range(sh.Cells(rowMap[rs[0]], colMap[cs[0]]), sh.Cells(rowMap[rs.Last()], colMap[cs.Last()])).Merge();
            }
            book.SaveAs(fileName);
            return true;
        }

        /// <summary>Writes the visible cells as an HTML table.</summary>
        public bool ExportToHTML(string fileName)
        {
            File.WriteAllText(fileName, ToHtml(), new UTF8Encoding(false));
            return true;
        }

        internal string ToHtml()
        {
            var sb = new StringBuilder("<html><head><meta charset=\"utf-8\"></head><body><table border=\"1\" cellspacing=\"0\">\n");
            for (int r = 0; r < rows.Count; r++)
            {
                if (!rows[r].visible) continue;
                sb.Append("<tr>");
                for (int c = 0; c < cols.Count; c++)
                {
                    if (!cols[c].visible) continue;
                    Rectangle? m = MergeOf(r, c);
                    if (m.HasValue && (m.Value.Y != r || m.Value.X != c)) continue;
                    sb.Append("<td").Append(m.HasValue && m.Value.Width > 1 ? " colspan=\"" + Enumerable.Range(c, m.Value.Width).Count(i => cols[i].visible) + "\"" : "")
                      .Append(m.HasValue && m.Value.Height > 1 ? " rowspan=\"" + Enumerable.Range(r, m.Value.Height).Count(i => rows[i].visible) + "\"" : "")
                      .Append('>').Append(RawCell(r, c).text.Replace("&", "&amp;").Replace("<", "&lt;").Replace(">", "&gt;").Replace("\n", "<br>")).Append("</td>");
                }
                sb.Append("</tr>\n");
            }
            return sb.Append("</table></body></html>\n").ToString();
        }

        /// <summary>There is no printer here: printing does nothing; the preview is a window with the visible cells' texts, row by row.</summary>
        public void Print() { }
        public void Print(string printerName) { }
        public void PrintPreview() => PrintPreview(true, true, true);
        public void PrintPreview(bool a, bool b, bool c, int zoom = 100, int x = 0, int y = 0, int w = 0, int h = 0)
        {
            var text = new StringBuilder();
            for (int r = 0; r < rows.Count; r++)
                if (rows[r].visible)
                    text.AppendLine(string.Join("\t", Enumerable.Range(0, cols.Count).Where(i => cols[i].visible)
                        .Select(i => { Rectangle? m = MergeOf(r, i); return m.HasValue && (m.Value.Y != r || m.Value.X != i) ? "" : RawCell(r, i).text.Replace("\n", " "); })).TrimEnd('\t'));
            DevExpress.XtraPrinting.PrintPreview.ShowDialog(FindForm(), null, text.ToString());
        }
    }
}
