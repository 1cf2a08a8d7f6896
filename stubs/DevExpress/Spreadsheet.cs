// Stands in for DevExpress Spreadsheet: a workbook of sheets whose cells keep values and formats, saved and loaded as tab-separated text.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Text;
using System.Xml.Linq;

namespace DevExpress.Spreadsheet
{
    public enum DocumentFormat { Undefined, Xlsx, Xls, Csv, Text, Xlsm, OpenXml = Xlsx }
    public enum PageOrientation { Default, Portrait, Landscape }
    public enum FillType { Solid, Pattern, Gradient }
    public enum PatternType { None, Solid, MediumGray, DarkGray, LightGray, DarkHorizontal, DarkVertical, DarkDown, DarkUp, DarkGrid, DarkTrellis, LightHorizontal, LightVertical, LightDown, LightUp, LightGrid, LightTrellis, Gray125, Gray0625 }
    public enum Placement { Move, MoveAndSize, FreeFloating }
    public enum SpreadsheetHorizontalAlignment { General, Left, Center, Right, Fill, Justify, CenterContinuous, Distributed }
    public enum SpreadsheetVerticalAlignment { Top, Center, Bottom, Justify, Distributed }
    public enum BorderLineStyle { None, Thin, Medium, Dashed, Dotted, Thick, Double, Hair, MediumDashed, DashDot, MediumDashDot, DashDotDot, MediumDashDotDot, SlantDashDot }

    /// <summary>A cell value: empty, a number, text, a boolean or a date.</summary>
    public partial class CellValue
    {
        readonly object value;
        CellValue(object value) { this.value = value; }
        public static readonly CellValue Empty = new CellValue(null);
        public static CellValue FromObject(object v) => v == null || v is DBNull ? Empty : v is CellValue c ? c : new CellValue(v is string || v is bool || v is DateTime ? v : IsNum(v) ? (object)Convert.ToDouble(v) : v.ToString());
        static bool IsNum(object v) => v is sbyte || v is byte || v is short || v is ushort || v is int || v is uint || v is long || v is ulong || v is float || v is double || v is decimal;
        public static implicit operator CellValue(string v) => FromObject(v);
        public static implicit operator CellValue(double v) => FromObject(v);
        public static implicit operator CellValue(int v) => FromObject(v);
        public static implicit operator CellValue(bool v) => FromObject(v);
        public static implicit operator CellValue(DateTime v) => FromObject(v);
        public bool IsEmpty => value == null || value as string == "";
        public bool IsNumeric => value is double;
        public bool IsDateTime => value is DateTime;
        public string TextValue => value as string;
        public bool BooleanValue => value is bool b && b;
        public override string ToString() => value == null ? "" : value is double d ? d.ToString() : value.ToString();
    }

    /// <summary>The format of one cell.</summary>
    internal class CellFormat
    {
        public double FontSize = 11; public bool Bold; public Color FontColor;
        public Color BackColor, PatternColor; public FillType FillType; public PatternType PatternType;
        public SpreadsheetHorizontalAlignment HAlign; public SpreadsheetVerticalAlignment VAlign = SpreadsheetVerticalAlignment.Bottom;
        public bool WrapText, ShrinkToFit; public int Rotation, Indent;
        public BorderLineStyle[] BorderStyle = new BorderLineStyle[4]; public Color[] BorderColor = new Color[4];
        public string NumberFormat = "General";
        public CellFormat Clone() { var c = (CellFormat)MemberwiseClone(); c.BorderStyle = (BorderLineStyle[])BorderStyle.Clone(); c.BorderColor = (Color[])BorderColor.Clone(); return c; }
    }
    internal class CellData { public CellValue Value = CellValue.Empty; public string Formula; public CellFormat Format; }

    /// <summary>A rectangle of cells of a sheet; formats set on it go to each of its cells.</summary>
    public partial class CellRange : IEnumerable<Cell>
    {
        internal readonly Worksheet sheet;
        internal CellRange(Worksheet sheet, int top, int left, int bottom, int right) { this.sheet = sheet; TopRowIndex = top; LeftColumnIndex = left; BottomRowIndex = bottom; RightColumnIndex = right; }
        public Worksheet Worksheet => sheet;
        public int TopRowIndex { get; }
        public int LeftColumnIndex { get; }
        public int BottomRowIndex { get; }
        public int RightColumnIndex { get; }
        public int RowCount => BottomRowIndex - TopRowIndex + 1;
        public int ColumnCount => RightColumnIndex - LeftColumnIndex + 1;
        internal bool WholeSheet => TopRowIndex == 0 && LeftColumnIndex == 0 && BottomRowIndex >= Worksheet.MaxRows - 1 && RightColumnIndex >= Worksheet.MaxColumns - 1;
        public Cell this[int row, int column] => sheet.Cell(TopRowIndex + row, LeftColumnIndex + column);
        public Cell this[int index] => this[index / ColumnCount, index % ColumnCount];

        /// <summary>The cells of the range that hold something (the whole sheet's are its used cells).</summary>
        internal IEnumerable<Cell> Existing() => sheet.cells.Keys.Where(k => k.Item1 >= TopRowIndex && k.Item1 <= BottomRowIndex && k.Item2 >= LeftColumnIndex && k.Item2 <= RightColumnIndex).ToList().Select(k => sheet.Cell(k.Item1, k.Item2));
        internal IEnumerable<Cell> All() => WholeSheet || (long)RowCount * ColumnCount > 100000 ? Existing() : Enumerable.Range(TopRowIndex, RowCount).SelectMany(r => Enumerable.Range(LeftColumnIndex, ColumnCount).Select(c => sheet.Cell(r, c)));
        internal CellFormat First => sheet.Data(TopRowIndex, LeftColumnIndex, false)?.Format ?? sheet.defaultFormat;
        internal void Apply(Action<CellFormat> set)
        {
            if (WholeSheet) set(sheet.defaultFormat);
            // On the whole sheet, or on a range of more than 100000 cells such as a whole column,
            // only existing cells get the format, so empty cells keep the default format.
            // DevExpress formats the whole range.
            foreach (var c in All()) { var d = sheet.Data(c.RowIndex, c.ColumnIndex, true); if (d.Format == null) d.Format = sheet.defaultFormat.Clone(); set(d.Format); }
        }

        public CellValue Value
        {
            get => sheet.Data(TopRowIndex, LeftColumnIndex, false)?.Value ?? CellValue.Empty;
            // Setting a value on the whole sheet or on a range of more than 100000 cells changes
            // only the cells that already hold data or a format. DevExpress sets every cell of the
            // range.
            set { foreach (var c in All()) { var d = sheet.Data(c.RowIndex, c.ColumnIndex, true); d.Value = value ?? CellValue.Empty; d.Formula = null; } }
        }
        public void SetValue(object value) => Value = CellValue.FromObject(value);
        /// <summary>
        /// Formulas are stored as text and never calculated, so Value keeps whatever was set
        /// before, and setting a formula leaves the old value in place. DevExpress computes the
        /// formula's result.
        /// </summary>
        public string Formula { get => sheet.Data(TopRowIndex, LeftColumnIndex, false)?.Formula ?? ""; set { foreach (var c in All()) sheet.Data(c.RowIndex, c.ColumnIndex, true).Formula = value; } }
        /// <summary>
        /// Gives the raw value's text with no NumberFormat applied, unlike DevExpress, where the
        /// display text follows the cell's number format.
        /// </summary>
        public string DisplayText => Value.ToString();
        /// <summary>
        /// Sets at most 1001 columns starting from the left one, so a range wider than that, such
        /// as a whole row, is only partly widened. DevExpress sets every column of the range.
        /// </summary>
        public double ColumnWidth { get => sheet.Columns[LeftColumnIndex].Width; set { for (int c = LeftColumnIndex; c <= Math.Min(RightColumnIndex, LeftColumnIndex + 1000); c++) sheet.Columns[c].Width = value; } }
        /// <summary>
        /// Sets at most 10001 rows starting from the top one, so a taller range, such as a whole
        /// column, is only partly set. DevExpress sets every row of the range.
        /// </summary>
        public double RowHeight { get => sheet.Rows[TopRowIndex].Height; set { for (int r = TopRowIndex; r <= Math.Min(BottomRowIndex, TopRowIndex + 10000); r++) sheet.Rows[r].Height = value; } }
        public string NumberFormat { get => First.NumberFormat; set => Apply(f => f.NumberFormat = value); }
        public SpreadsheetFont Font => new SpreadsheetFont(this);
        public Fill Fill => new Fill(this);
        public Alignment Alignment => new Alignment(this);
        public Borders Borders => new Borders(this);
        public bool IsMerged => sheet.merged.Any(m => m.Intersects(this));
        /// <summary>
        /// Returns the first merged area touching the range, or else the range itself. In
        /// DevExpress the current region is the block of filled cells around the range, bounded by
        /// empty rows and columns.
        /// </summary>
        public CellRange CurrentRegion => sheet.merged.FirstOrDefault(m => m.Intersects(this)) ?? this;
        internal bool Intersects(CellRange r) => r.TopRowIndex <= BottomRowIndex && r.BottomRowIndex >= TopRowIndex && r.LeftColumnIndex <= RightColumnIndex && r.RightColumnIndex >= LeftColumnIndex;
        public void Merge() { sheet.merged.RemoveAll(m => m.Intersects(this)); if (RowCount * ColumnCount > 1) sheet.merged.Add(this); }
        public void UnMerge() => sheet.merged.RemoveAll(m => m.Intersects(this));
        public void Clear() { foreach (var c in Existing()) sheet.cells.Remove(Tuple.Create(c.RowIndex, c.ColumnIndex)); UnMerge(); }
        public IEnumerator<Cell> GetEnumerator() => All().GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    public partial class Cell : CellRange
    {
        internal Cell(Worksheet sheet, int row, int column) : base(sheet, row, column, row, column) { }
        public int RowIndex => TopRowIndex;
        public int ColumnIndex => LeftColumnIndex;
    }

    public partial class Row : CellRange
    {
        internal Row(Worksheet sheet, int index) : base(sheet, index, 0, index, Worksheet.MaxColumns - 1) { }
        public int Index => TopRowIndex;
        public double Height { get => sheet.rowHeights.TryGetValue(Index, out var h) ? h : 20; set => sheet.rowHeights[Index] = value; }
        /// <summary>
        /// Rows[i] builds a new Row on each call, so a Visible value set here is lost on the next
        /// lookup and nothing reads it. In DevExpress, hiding a row lasts.
        /// </summary>
        public bool Visible { get; set; } = true;
        /// <summary>Fits the height to the lines of the row's tallest text.</summary>
        public void AutoFit() => Height = 20 * Math.Max(1, Existing().Select(c => c.DisplayText.Split('\n').Length).DefaultIfEmpty(1).Max());
        public void Delete() => sheet.RemoveRows(Index, 1);
        public void Insert() => sheet.InsertRows(Index, 1);
    }

    public partial class Column : CellRange
    {
        internal Column(Worksheet sheet, int index) : base(sheet, 0, index, Worksheet.MaxRows - 1, index) { }
        public int Index => LeftColumnIndex;
        public double Width { get => sheet.columnWidths.TryGetValue(Index, out var w) ? w : 64; set => sheet.columnWidths[Index] = value; }
        public int WidthInPixels { get => (int)Width; set => Width = value; }
        /// <summary>
        /// Columns[i] builds a new Column on each call, so a Visible value set here is lost on the
        /// next lookup and nothing reads it. In DevExpress, hiding a column lasts.
        /// </summary>
        public bool Visible { get; set; } = true;
        /// <summary>
        /// Estimates the width as 7 per character of the longest display text, with a floor of 8
        /// characters: a longest text of 20 characters gives 140. DevExpress measures the rendered
        /// text instead.
        /// </summary>
        public void AutoFit() => Width = 7 * Math.Max(8, Existing().Select(c => c.DisplayText.Length).DefaultIfEmpty(8).Max());
        public void Delete() => sheet.RemoveColumns(Index, 1);
        public void Insert() => sheet.InsertColumns(Index, 1);
    }

    public partial class RowCollection : IEnumerable<Row>
    {
        readonly Worksheet sheet;
        internal RowCollection(Worksheet sheet) { this.sheet = sheet; }
        public Row this[int index] => new Row(sheet, index);
        public int LastUsedIndex => sheet.cells.Keys.Select(k => k.Item1).DefaultIfEmpty(-1).Max();
        public void Insert(int index) => sheet.InsertRows(index, 1);
        public void Insert(int index, int count) => sheet.InsertRows(index, count);
        public void Remove(int index) => sheet.RemoveRows(index, 1);
        public void Remove(int index, int count) => sheet.RemoveRows(index, count);
        public void AutoFit(int first, int last) { for (int i = first; i <= last; i++) this[i].AutoFit(); }
        public IEnumerator<Row> GetEnumerator() => Enumerable.Range(0, LastUsedIndex + 1).Select(i => this[i]).GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }
    public partial class ColumnCollection : IEnumerable<Column>
    {
        readonly Worksheet sheet;
        internal ColumnCollection(Worksheet sheet) { this.sheet = sheet; }
        public Column this[int index] => new Column(sheet, index);
        public Column this[string name] => new Column(sheet, Worksheet.ColumnIndex(name));
        public int LastUsedIndex => sheet.cells.Keys.Select(k => k.Item2).DefaultIfEmpty(-1).Max();
        public void Insert(int index) => sheet.InsertColumns(index, 1);
        public void Insert(int index, int count) => sheet.InsertColumns(index, count);
        public void Remove(int index) => sheet.RemoveColumns(index, 1);
        public void Remove(int index, int count) => sheet.RemoveColumns(index, count);
        public void AutoFit(int first, int last) { for (int i = first; i <= last; i++) this[i].AutoFit(); }
        public IEnumerator<Column> GetEnumerator() => Enumerable.Range(0, LastUsedIndex + 1).Select(i => this[i]).GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    /// <summary>Ranges by A1 reference or by bounds.</summary>
    public partial class RangeProvider
    {
        readonly Worksheet sheet;
        internal RangeProvider(Worksheet sheet) { this.sheet = sheet; }
        public CellRange this[string reference] => sheet.Parse(reference);
        public CellRange FromLTRB(int leftColumn, int topRow, int rightColumn, int bottomRow) => new CellRange(sheet, topRow, leftColumn, bottomRow, rightColumn);
        public CellRange Parse(string reference) => sheet.Parse(reference);
    }

    #region formats
    public partial class SpreadsheetFont
    {
        readonly CellRange r;
        internal SpreadsheetFont(CellRange r) { this.r = r; }
        public double Size { get => r.First.FontSize; set => r.Apply(f => f.FontSize = value); }
        public bool Bold { get => r.First.Bold; set => r.Apply(f => f.Bold = value); }
        public Color Color { get => r.First.FontColor; set => r.Apply(f => f.FontColor = value); }
    }
    public partial class GradientStopCollection : List<KeyValuePair<double, Color>>
    {
        public void Add(double position, Color color) => Add(new KeyValuePair<double, Color>(position, color));
    }
    public partial class GradientFill { public double Degree { get; set; } public GradientStopCollection Stops { get; } = new GradientStopCollection(); }
    public partial class Fill
    {
        readonly CellRange r;
        internal Fill(CellRange r) { this.r = r; }
        public Color BackgroundColor { get => r.First.BackColor; set => r.Apply(f => f.BackColor = value); }
        public Color PatternColor { get => r.First.PatternColor; set => r.Apply(f => f.PatternColor = value); }
        public FillType FillType { get => r.First.FillType; set => r.Apply(f => f.FillType = value); }
        public PatternType PatternType { get => r.First.PatternType; set => r.Apply(f => f.PatternType = value); }
        /// <summary>
        /// Range.Fill builds a new Fill on every access, so this gradient object is new each time,
        /// and its degree and stops never reach the cells. In DevExpress they do.
        /// </summary>
        public GradientFill Gradient { get; } = new GradientFill();
    }
    public partial class Alignment
    {
        readonly CellRange r;
        internal Alignment(CellRange r) { this.r = r; }
        public SpreadsheetHorizontalAlignment Horizontal { get => r.First.HAlign; set => r.Apply(f => f.HAlign = value); }
        public SpreadsheetVerticalAlignment Vertical { get => r.First.VAlign; set => r.Apply(f => f.VAlign = value); }
        public bool WrapText { get => r.First.WrapText; set => r.Apply(f => f.WrapText = value); }
        public bool ShrinkToFit { get => r.First.ShrinkToFit; set => r.Apply(f => f.ShrinkToFit = value); }
        public int RotationAngle { get => r.First.Rotation; set => r.Apply(f => f.Rotation = value); }
        public int Indent { get => r.First.Indent; set => r.Apply(f => f.Indent = value); }
    }
    public partial class Border
    {
        readonly CellRange r; readonly int side;
        internal Border(CellRange r, int side) { this.r = r; this.side = side; }
        public BorderLineStyle LineStyle { get => r.First.BorderStyle[side]; set => r.Apply(f => f.BorderStyle[side] = value); }
        public Color Color { get => r.First.BorderColor[side]; set => r.Apply(f => f.BorderColor[side] = value); }
    }
    public partial class Borders
    {
        readonly CellRange r;
        internal Borders(CellRange r) { this.r = r; }
        public Border LeftBorder => new Border(r, 0);
        public void SetAllBorders(Color color, BorderLineStyle style) => r.Apply(f => { for (int i = 0; i < 4; i++) { f.BorderStyle[i] = style; f.BorderColor[i] = color; } });
    }
    #endregion

    public partial class Picture
    {
        internal Picture(Image image, CellRange at) { Image = image; TopLeftCell = at; Width = image?.Width ?? 0; Height = image?.Height ?? 0; }
        public Image Image { get; }
        public CellRange TopLeftCell { get; }
        public float Width { get; set; }
        public float Height { get; set; }
        public Placement Placement { get; set; }
        public string Name { get; set; }
        public void Delete() => TopLeftCell.Worksheet.Pictures.Remove(this);
    }
    public partial class PictureCollection : List<Picture>
    {
        public Picture AddPicture(Image image, CellRange topLeftCell) { var p = new Picture(image, topLeftCell); Add(p); return p; }
        public Picture AddPicture(string fileName, CellRange topLeftCell) => AddPicture(Image.FromFile(fileName), topLeftCell);
    }

    public partial class Margins { public float Left { get; set; } public float Top { get; set; } public float Right { get; set; } public float Bottom { get; set; } public float Header { get; set; } public float Footer { get; set; } }
    public partial class WorksheetView
    {
        public PageOrientation Orientation { get; set; }
        public Margins Margins { get; } = new Margins();
        public System.Drawing.Printing.PaperKind PaperKind { get; set; } = System.Drawing.Printing.PaperKind.A4;
        public bool ShowGridlines { get; set; } = true;
        public int Zoom { get; set; } = 100;
    }
    public partial class HeaderFooter { public string Left { get; set; } public string Center { get; set; } public string Right { get; set; } }
    public partial class WorksheetHeaderFooterOptions
    {
        public bool DifferentFirst { get; set; }
        public HeaderFooter FirstHeader { get; } = new HeaderFooter();
        public HeaderFooter FirstFooter { get; } = new HeaderFooter();
    }
    public partial class WorksheetPrintOptions
    {
        public bool CenterHorizontally { get; set; }
        public bool CenterVertically { get; set; }
        public bool FitToPage { get; set; }
        public int FitToWidth { get; set; } = 1;
        public int FitToHeight { get; set; } = 1;
        public bool PrintGridlines { get; set; }
        public int Scale { get; set; } = 100;
    }

    /// <summary>A sheet: cells by (row, column), row heights, column widths, merged areas and pictures.</summary>
    public partial class Worksheet
    {
        public const int MaxRows = 1048576, MaxColumns = 16384;
        internal readonly Dictionary<Tuple<int, int>, CellData> cells = new Dictionary<Tuple<int, int>, CellData>();
        internal readonly Dictionary<int, double> rowHeights = new Dictionary<int, double>();
        internal readonly Dictionary<int, double> columnWidths = new Dictionary<int, double>();
        internal readonly List<CellRange> merged = new List<CellRange>();
        internal CellFormat defaultFormat = new CellFormat();
        internal Worksheet(Workbook book, string name)
        {
            Workbook = book; Name = name;
            Rows = new RowCollection(this); Columns = new ColumnCollection(this); Range = new RangeProvider(this);
            Cells = new CellCollection(this);
        }
        public Workbook Workbook { get; }
        public string Name { get; set; }
        public bool Visible { get; set; } = true;
        public int Index => Workbook.Worksheets.IndexOf(this);
        public CellCollection Cells { get; }
        public RowCollection Rows { get; }
        public ColumnCollection Columns { get; }
        public RangeProvider Range { get; }
        public PictureCollection Pictures { get; } = new PictureCollection();
        public WorksheetView ActiveView { get; } = new WorksheetView();
        public WorksheetPrintOptions PrintOptions { get; } = new WorksheetPrintOptions();
        public WorksheetHeaderFooterOptions HeaderFooterOptions { get; } = new WorksheetHeaderFooterOptions();
        CellRange selection;
        public CellRange Selection { get => selection ?? Cell(0, 0); set => selection = value; }
        public Cell SelectedCell => Cell(Selection.TopRowIndex, Selection.LeftColumnIndex);
        public void MergeCells(CellRange range) => range.Merge();
        public void UnMergeCells(CellRange range) => range.UnMerge();
        public Cell this[int row, int column] => Cell(row, column);
        public CellRange this[string reference] => Parse(reference);
        public void Clear(CellRange range) => range.Clear();

        internal Cell Cell(int row, int column) => new Cell(this, row, column);
        internal CellData Data(int row, int column, bool create)
        {
            var k = Tuple.Create(row, column);
            if (cells.TryGetValue(k, out var d) || !create) return d;
            return cells[k] = new CellData();
        }
        /// <summary>Copies values, formats, sizes, merges and pictures of another sheet.</summary>
        public void CopyFrom(Worksheet source)
        {
            cells.Clear(); merged.Clear(); rowHeights.Clear(); columnWidths.Clear(); Pictures.Clear();
            foreach (var kv in source.cells) cells[kv.Key] = new CellData { Value = kv.Value.Value, Formula = kv.Value.Formula, Format = kv.Value.Format?.Clone() };
            foreach (var kv in source.rowHeights) rowHeights[kv.Key] = kv.Value;
            foreach (var kv in source.columnWidths) columnWidths[kv.Key] = kv.Value;
            foreach (var m in source.merged) merged.Add(new CellRange(this, m.TopRowIndex, m.LeftColumnIndex, m.BottomRowIndex, m.RightColumnIndex));
            foreach (var p in source.Pictures) Pictures.Add(new Picture(p.Image, Cell(p.TopLeftCell.TopRowIndex, p.TopLeftCell.LeftColumnIndex)) { Width = p.Width, Height = p.Height, Placement = p.Placement });
            defaultFormat = source.defaultFormat.Clone();
        }
        /// <summary>
        /// Inserting or removing rows and columns moves cells, merges and sizes only. Formula text
        /// is not rewritten and pictures stay anchored to their old cell. DevExpress adjusts
        /// references and moves pictures that are placed to move with cells.
        /// </summary>
        void Shift(Func<Tuple<int, int>, Tuple<int, int>> map)
        {
            var old = cells.ToList(); cells.Clear();
            foreach (var kv in old) { var k = map(kv.Key); if (k != null) cells[k] = kv.Value; }
            // Merges, row heights and column widths move with their cells (a merge whose corner is removed goes).
            const int far = MaxRows;
            for (int i = merged.Count - 1; i >= 0; i--)
            {
                var a = map(Tuple.Create(merged[i].TopRowIndex, merged[i].LeftColumnIndex)); var b = map(Tuple.Create(merged[i].BottomRowIndex, merged[i].RightColumnIndex));
                if (a == null || b == null) merged.RemoveAt(i); else merged[i] = new CellRange(this, a.Item1, a.Item2, b.Item1, b.Item2);
            }
            var heights = rowHeights.ToList(); rowHeights.Clear();
            foreach (var kv in heights) { var k = map(Tuple.Create(kv.Key, far)); if (k != null) rowHeights[k.Item1] = kv.Value; }
            var widths = columnWidths.ToList(); columnWidths.Clear();
            foreach (var kv in widths) { var k = map(Tuple.Create(far, kv.Key)); if (k != null) columnWidths[k.Item2] = kv.Value; }
        }
        internal void InsertRows(int index, int count) => Shift(k => k.Item1 >= index ? Tuple.Create(k.Item1 + count, k.Item2) : k);
        internal void RemoveRows(int index, int count) => Shift(k => k.Item1 < index ? k : k.Item1 < index + count ? null : Tuple.Create(k.Item1 - count, k.Item2));
        internal void InsertColumns(int index, int count) => Shift(k => k.Item2 >= index ? Tuple.Create(k.Item1, k.Item2 + count) : k);
        internal void RemoveColumns(int index, int count) => Shift(k => k.Item2 < index ? k : k.Item2 < index + count ? null : Tuple.Create(k.Item1, k.Item2 - count));

        internal static string A1(int row, int column)
        {
            string s = ""; for (int c = column + 1; c > 0; c = (c - 1) / 26) s = (char)('A' + (c - 1) % 26) + s;
            return s + (row + 1);
        }
        internal static int ColumnIndex(string letters) { int c = 0; foreach (char ch in letters.ToUpperInvariant()) if (ch >= 'A' && ch <= 'Z') c = c * 26 + (ch - 'A' + 1); return c - 1; }
        internal CellRange Parse(string reference)
        {
            var parts = reference.Replace("$", "").Split(':');
            Tuple<int, int> P(string s)
            {
                string letters = new string(s.TakeWhile(char.IsLetter).ToArray()), digits = s.Substring(letters.Length);
                return Tuple.Create(digits == "" ? -1 : int.Parse(digits) - 1, letters == "" ? -1 : ColumnIndex(letters));
            }
            var a = P(parts[0]); var b = parts.Length > 1 ? P(parts[1]) : a;
            return new CellRange(this, a.Item1 < 0 ? 0 : a.Item1, a.Item2 < 0 ? 0 : a.Item2, b.Item1 < 0 ? MaxRows - 1 : b.Item1, b.Item2 < 0 ? MaxColumns - 1 : b.Item2);
        }
    }

    /// <summary>All cells of a sheet: a range over the whole sheet with (row, column) and "A1" access.</summary>
    public partial class CellCollection : CellRange
    {
        internal CellCollection(Worksheet sheet) : base(sheet, 0, 0, Worksheet.MaxRows - 1, Worksheet.MaxColumns - 1) { }
        public new Cell this[int row, int column] => sheet.Cell(row, column);
        public CellRange this[string reference] => sheet.Parse(reference);
    }

    public partial class WorksheetCollection : IEnumerable<Worksheet>
    {
        readonly Workbook book;
        internal readonly List<Worksheet> list = new List<Worksheet>();
        Worksheet active;
        internal WorksheetCollection(Workbook book) { this.book = book; }
        public int Count => list.Count;
        public Worksheet this[int index] => list[index];
        public Worksheet this[string name] => list.FirstOrDefault(w => string.Equals(w.Name, name, StringComparison.OrdinalIgnoreCase));
        public Worksheet ActiveWorksheet { get => active ?? list.FirstOrDefault(); set => active = value; }
        public Worksheet Add() => Add("Sheet" + (list.Count + 1));
        /// <summary>
        /// Adds the sheet even when another sheet already has the name, and the name lookup then
        /// returns the first one. DevExpress rejects a duplicate sheet name.
        /// </summary>
        public Worksheet Add(string name) { var w = new Worksheet(book, name); list.Add(w); return w; }
        public Worksheet Insert(int index, string name) { var w = new Worksheet(book, name); list.Insert(index, w); return w; }
        public void Remove(Worksheet sheet) { list.Remove(sheet); if (active == sheet) active = null; }
        public void RemoveAt(int index) => Remove(list[index]);
        public int IndexOf(Worksheet sheet) => list.IndexOf(sheet);
        public bool Contains(string name) => this[name] != null;
        public IEnumerator<Worksheet> GetEnumerator() => list.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    public partial class DocumentSettings { public bool R1C1ReferenceStyle { get; set; } }

    public partial interface IWorkbook : IDisposable
    {
        WorksheetCollection Worksheets { get; }
        DocumentSettings DocumentSettings { get; }
        bool LoadDocument(string fileName);
        bool LoadDocument(string fileName, DocumentFormat format);
        void SaveDocument(string fileName);
        void SaveDocument(string fileName, DocumentFormat format);
        void ExportToPdf(string fileName);
        void BeginUpdate();
        void EndUpdate();
        void AddService(Type serviceType, object serviceInstance);
    }

    /// <summary>
    /// A workbook. It saves as plain text: for each sheet a line "[name]" and then one line per row with the cells'
    /// display texts separated by tabs; loading reads the same form back.
    /// </summary>
    public partial class Workbook : IWorkbook
    {
        public Workbook() { Worksheets = new WorksheetCollection(this); Worksheets.Add(); }
        public WorksheetCollection Worksheets { get; }
        public DocumentSettings DocumentSettings { get; } = new DocumentSettings();
        public string Options { get; set; }
        /// <summary>
        /// Both calls do nothing, and each change applies at once; DevExpress holds back updates
        /// until EndUpdate.
        /// </summary>
        public void BeginUpdate() { }
        public void EndUpdate() { }
        public bool LoadDocument(string fileName) => LoadDocument(fileName, DocumentFormat.Undefined);
        /// <summary>
        /// The format argument is ignored. A file that starts with an XML declaration is read as an
        /// Excel 2003 XML workbook, and any other file as the tab-separated text that SaveDocument
        /// writes. DevExpress reads the named format, such as xlsx. Existing sheets are dropped
        /// first, and the result is true whenever no exception is thrown.
        /// </summary>
        public bool LoadDocument(string fileName, DocumentFormat format)
        {
            Worksheets.list.Clear();
            if (File.ReadAllText(fileName).TrimStart('\uFEFF', ' ', '\r', '\n').StartsWith("<?xml")) { LoadXml(fileName); return true; }
            Worksheet sheet = null; int row = 0;
            foreach (var line in File.ReadAllLines(fileName, Encoding.UTF8))
            {
                if (line.StartsWith("[") && line.EndsWith("]")) { sheet = Worksheets.Add(line.Substring(1, line.Length - 2)); row = 0; continue; }
                if (sheet == null) sheet = Worksheets.Add();
                var values = line.Split('\t');
                for (int c = 0; c < values.Length; c++)
                    if (values[c] != "") sheet.Data(row, c, true).Value = double.TryParse(values[c], out var d) ? d : (CellValue)values[c];
                row++;
            }
            if (Worksheets.Count == 0) Worksheets.Add();
            return true;
        }
        /// <summary>Reads an Excel 2003 XML workbook (as the Excel and FlexCell stand-ins export it): values, column widths,
        /// row heights, merges, bold, borders and horizontal alignment.</summary>
        void LoadXml(string fileName)
        {
            XNamespace ss = "urn:schemas-microsoft-com:office:spreadsheet";
            XElement root = XDocument.Load(fileName).Root;
            var styles = (root.Element(ss + "Styles")?.Elements(ss + "Style") ?? Enumerable.Empty<XElement>()).ToDictionary(st => (string)st.Attribute(ss + "ID") ?? "");
            foreach (XElement ws in root.Elements(ss + "Worksheet"))
            {
                var sheet = Worksheets.Add((string)ws.Attribute(ss + "Name"));
                int r = 0, c = 0;
                foreach (XElement col in ws.Descendants(ss + "Column"))
                {
                    c = (int?)col.Attribute(ss + "Index") ?? c + 1;
                    if (col.Attribute(ss + "Width") != null) sheet.Columns[c - 1].Width = (double)col.Attribute(ss + "Width");
                }
                foreach (XElement row in ws.Descendants(ss + "Row"))
                {
                    r = (int?)row.Attribute(ss + "Index") ?? r + 1;
                    if (row.Attribute(ss + "Height") != null) sheet.Rows[r - 1].Height = (double)row.Attribute(ss + "Height");
                    c = 0;
                    foreach (XElement cell in row.Elements(ss + "Cell"))
                    {
                        c = (int?)cell.Attribute(ss + "Index") ?? c + 1;
                        int across = (int?)cell.Attribute(ss + "MergeAcross") ?? 0, down = (int?)cell.Attribute(ss + "MergeDown") ?? 0;
                        if (across + down > 0) sheet.Range.FromLTRB(c - 1, r - 1, c - 1 + across, r - 1 + down).Merge();
                        var d = sheet.Data(r - 1, c - 1, true);
                        XElement data = cell.Element(ss + "Data");
                        // Only the Number type is converted; Boolean and DateTime data are kept as
                        // text in this stub.
                        if (data != null) d.Value = (string)data.Attribute(ss + "Type") == "Number" ? (CellValue)(double)data : data.Value;
                        if (styles.TryGetValue((string)cell.Attribute(ss + "StyleID") ?? "", out XElement st))
                        {
                            d.Format = sheet.defaultFormat.Clone();
                            d.Format.Bold = (string)st.Element(ss + "Font")?.Attribute(ss + "Bold") == "1";
                            if (st.Element(ss + "Borders")?.HasElements == true) for (int i = 0; i < 4; i++) d.Format.BorderStyle[i] = BorderLineStyle.Thin;
                            Enum.TryParse((string)st.Element(ss + "Alignment")?.Attribute(ss + "Horizontal") ?? "", out d.Format.HAlign);
                        }
                        c += across;
                    }
                }
            }
            if (Worksheets.Count == 0) Worksheets.Add();
        }
        public void SaveDocument(string fileName) => SaveDocument(fileName, DocumentFormat.Undefined);
        /// <summary>
        /// Writes the tab-separated text whatever the format or file extension, so an .xlsx name
        /// still gets plain text. Formats, formulas, sizes, merges and pictures are lost.
        /// DevExpress writes the requested format. The stream overload below does the same.
        /// </summary>
        public void SaveDocument(string fileName, DocumentFormat format) => File.WriteAllText(fileName, ToText(), Encoding.UTF8);
        public void SaveDocument(Stream stream, DocumentFormat format) { var b = Encoding.UTF8.GetBytes(ToText()); stream.Write(b, 0, b.Length); }
        public void ExportToPdf(string fileName) { using (var pdf = Pdf()) pdf.Save(fileName); }
        public void ExportToPdf(Stream stream) { using (var pdf = Pdf()) pdf.Save(stream); }
        /// <summary>Each visible sheet's used cells on pages of their own (landscape where the sheet's view says so): column widths,
        /// row heights, merges, font size and weight, borders where the cell has one or the sheet prints grid lines.</summary>
        StandInPdf.PdfPages Pdf()
        {
            // The PDF has text, font size and weight, sizes, merges, centring and borders. Fills,
            // font colors, number formats and pictures are left out, unlike DevExpress's PDF
            // export.
            var pdf = new StandInPdf.PdfPages(false);
            foreach (var sheet in Worksheets.Where(s => s.Visible))
            {
                pdf.Landscape = sheet.ActiveView.Orientation == PageOrientation.Landscape;
                pdf.NewPage();
                pdf.Grid(Enumerable.Range(0, sheet.Columns.LastUsedIndex + 1).Select(c => sheet.Columns[c].Width).ToList(),
                    Enumerable.Range(0, sheet.Rows.LastUsedIndex + 1).Select(r => sheet.Rows[r].Height).ToList(),
                    (r, c) =>
                    {
                        var d = sheet.Data(r, c, false);
                        var f = d?.Format ?? sheet.defaultFormat;
                        return new StandInPdf.PdfText((d?.Value ?? CellValue.Empty).ToString(), f.FontSize, f.Bold, sheet.PrintOptions.PrintGridlines || f.BorderStyle.Any(b => b != BorderLineStyle.None),
                            f.HAlign == SpreadsheetHorizontalAlignment.Center || f.HAlign == SpreadsheetHorizontalAlignment.CenterContinuous);
                    },
                    sheet.merged.Select(m => Rectangle.FromLTRB(m.LeftColumnIndex, m.TopRowIndex, m.RightColumnIndex + 1, m.BottomRowIndex + 1)).ToList());
            }
            return pdf;
        }
        internal string ToText()
        {
            var sb = new StringBuilder();
            foreach (var sheet in Worksheets)
            {
                sb.Append('[').Append(sheet.Name).Append(']').AppendLine();
                int rows = sheet.Rows.LastUsedIndex, cols = sheet.Columns.LastUsedIndex;
                for (int r = 0; r <= rows; r++)
                    sb.AppendLine(string.Join("\t", Enumerable.Range(0, cols + 1).Select(c => (sheet.Data(r, c, false)?.Value ?? CellValue.Empty).ToString().Replace('\t', ' ').Replace("\r", "").Replace('\n', ' '))));
            }
            return sb.ToString();
        }
        readonly Dictionary<Type, object> services = new Dictionary<Type, object>();
        /// <summary>
        /// Services are only stored; no code in this stub reads them, so adding one changes no
        /// behaviour.
        /// </summary>
        public void AddService(Type serviceType, object serviceInstance) => services[serviceType] = serviceInstance;
        public void Dispose() { }
    }
}
