// Stand-in for Excel.Application (Microsoft Excel through COM): keeps the cells, merges, widths and formats the code writes and saves them as an Excel 2003 XML workbook.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using System.Xml.Linq;

namespace OfficeStandIn.Excel
{
    [ComVisible(true), ProgId("Excel.Application")]
    public class Application
    {
        public bool Visible { get; set; }
        public bool ScreenUpdating { get; set; } = true;
        public bool DisplayAlerts { get; set; } = true;
        /// <summary>
        /// The version is fixed here; Excel reports the one installed.
        /// </summary>
        public string Version => "16.0";
        public Workbooks Workbooks { get; } = new Workbooks();
        public Workbook ActiveWorkbook => Workbooks.Count > 0 ? Workbooks[Workbooks.Count] : null;
        public Worksheet ActiveSheet => ActiveWorkbook?.ActiveSheet;
        public void Quit() { Workbooks.Clear(); }
    }

    public class Workbooks : IEnumerable
    {
        private readonly List<Workbook> list = new List<Workbook>();
        public int Count => list.Count;
        /// <summary>
        /// Only a position counted from 1 works here; Excel also takes a workbook's name, which
        /// makes Convert.ToInt32 throw in this stub.
        /// </summary>
        public Workbook this[object index] => list[Convert.ToInt32(index) - 1];
        internal void Clear() { list.Clear(); }
        internal void Remove(Workbook b) { list.Remove(b); }

        public Workbook Add(object Template = null)
        {
            var b = new Workbook(this);
            b.Worksheets.Add();
            list.Add(b);
            return b;
        }

        /// <summary>Opens a workbook this stand-in saved (Excel 2003 XML); other files cannot be read here.</summary>
        public Workbook Open(object Filename, object UpdateLinks = null, object ReadOnly = null)
        {
            string path = Filename.ToString();
            if (!File.Exists(path)) throw new FileNotFoundException("'" + path + "' could not be found.", path);
            var b = new Workbook(this) { FullName = Path.GetFullPath(path) };
            XNamespace ss = "urn:schemas-microsoft-com:office:spreadsheet";
            foreach (XElement ws in XDocument.Load(path).Root.Elements(ss + "Worksheet"))
            {
                Worksheet sh = b.Worksheets.Add();
                sh.Name = (string)ws.Attribute(ss + "Name");
                int r = 0;
                foreach (XElement row in ws.Descendants(ss + "Row"))
                {
                    r = (int?)row.Attribute(ss + "Index") ?? r + 1;
                    int c = 0;
                    foreach (XElement cell in row.Elements(ss + "Cell"))
                    {
                        c = (int?)cell.Attribute(ss + "Index") ?? c + 1;
                        // Every value read back is a string, even a number, whereas Excel returns
                        // numbers as Double.
                        sh.Cells(r, c).Value = cell.Element(ss + "Data")?.Value;
                    }
                }
            }
            list.Add(b);
            return b;
        }

        public IEnumerator GetEnumerator() => list.ToList().GetEnumerator();
    }

    public class Workbook
    {
        private readonly Workbooks owner;
        internal Workbook(Workbooks owner) { this.owner = owner; Worksheets = new Sheets(this); }
        public string FullName { get; internal set; } = "";
        public Sheets Worksheets { get; }
        public Sheets Sheets => Worksheets;
        public Worksheet ActiveSheet { get; internal set; }
        public bool Saved { get; set; }

        public void Save() { SaveAs(FullName); }

        /// <summary>Writes the sheets as SpreadsheetML (Excel 2003 XML), which Excel and LibreOffice open.</summary>
        public void SaveAs(object Filename, object FileFormat = null)
        {
            XNamespace ss = "urn:schemas-microsoft-com:office:spreadsheet";
            var styles = new List<string>();
            var book = new XElement(ss + "Workbook", new XAttribute(XNamespace.Xmlns + "ss", ss.NamespaceName));
            var stylesEl = new XElement(ss + "Styles");
            book.Add(stylesEl);
            foreach (Worksheet sh in Worksheets)
            {
                var table = new XElement(ss + "Table");
                foreach (var w in sh.widths.OrderBy(k => k.Key))
                    table.Add(new XElement(ss + "Column", new XAttribute(ss + "Index", w.Key), new XAttribute(ss + "Width", (w.Value * 5.25).ToString(CultureInfo.InvariantCulture))));
                foreach (var row in sh.cells.GroupBy(k => k.Key.Item1).OrderBy(g => g.Key))
                {
                    var rowEl = new XElement(ss + "Row", new XAttribute(ss + "Index", row.Key));
                    foreach (var kv in row.OrderBy(k => k.Key.Item2))
                    {
                        CellData d = kv.Value;
                        if (sh.IsCovered(kv.Key.Item1, kv.Key.Item2)) continue;
                        var cell = new XElement(ss + "Cell", new XAttribute(ss + "Index", kv.Key.Item2));
                        var m = sh.merges.FirstOrDefault(x => x.Item1 == kv.Key.Item1 && x.Item2 == kv.Key.Item2);
                        if (m != null)
                        {
                            if (m.Item4 > m.Item2) cell.Add(new XAttribute(ss + "MergeAcross", m.Item4 - m.Item2));
                            if (m.Item3 > m.Item1) cell.Add(new XAttribute(ss + "MergeDown", m.Item3 - m.Item1));
                        }
                        string style = d.StyleKey();
                        if (style != "")
                        {
                            if (!styles.Contains(style)) { styles.Add(style); stylesEl.Add(d.StyleElement(ss, "s" + styles.Count)); }
                            cell.Add(new XAttribute(ss + "StyleID", "s" + (styles.IndexOf(style) + 1)));
                        }
                        if (d.Value != null && !(d.Value is DBNull))
                        {
                            bool num = d.Value is IConvertible && !(d.Value is string) && !(d.Value is bool) && !(d.Value is DateTime);
                            cell.Add(new XElement(ss + "Data", new XAttribute(ss + "Type", num ? "Number" : "String"),
                                num ? Convert.ToString(d.Value, CultureInfo.InvariantCulture) : Convert.ToString(d.Value)));
                        }
                        rowEl.Add(cell);
                    }
                    table.Add(rowEl);
                }
                book.Add(new XElement(ss + "Worksheet", new XAttribute(ss + "Name", sh.Name), table));
            }
            // FileFormat is ignored, so any file name gets SpreadsheetML; Excel writes the format
            // the number names.
            string path = Filename.ToString();
            new XDocument(new XProcessingInstruction("mso-application", "progid=\"Excel.Sheet\""), book).Save(path);
            FullName = Path.GetFullPath(path);
            Saved = true;
        }

        public void Close(object SaveChanges = null, object Filename = null)
        {
            // The Filename argument is ignored, and with SaveChanges true a workbook never saved
            // is closed unsaved; Excel saves to Filename or asks for a name.
            if (SaveChanges is bool b && b && FullName != "") Save();
            owner.Remove(this);
        }
    }

    public class Sheets : IEnumerable
    {
        private readonly Workbook book;
        internal readonly List<Worksheet> list = new List<Worksheet>();
        internal Sheets(Workbook book) { this.book = book; }
        public int Count => list.Count;
        public Worksheet this[object index] => index is string s ? list.First(w => w.Name == s) : list[Convert.ToInt32(index) - 1];

        /// <summary>A new sheet goes before the active one (or before/after the one given) and becomes active.</summary>
        public Worksheet Add(object Before = null, object After = null, object Count = null, object Type = null)
        {
            // Count and Type are ignored, so one worksheet is added whatever Count says, unlike
            // Excel.
            var sh = new Worksheet(this) { Name = "Лист" + (list.Count + 1) };
            int at = Before is Worksheet b ? list.IndexOf(b) : After is Worksheet a ? list.IndexOf(a) + 1
                   : book.ActiveSheet != null ? list.IndexOf(book.ActiveSheet) : list.Count;
            list.Insert(Math.Max(0, at), sh);
            book.ActiveSheet = sh;
            return sh;
        }

        internal void Remove(Worksheet sh)
        {
            list.Remove(sh);
            if (book.ActiveSheet == sh) book.ActiveSheet = list.FirstOrDefault();
        }

        public IEnumerator GetEnumerator() => list.ToList().GetEnumerator();
    }

    internal class CellData
    {
        public object Value;
        public bool Bold, Wrap, Border;
        public int HAlign, VAlign;

        public string StyleKey() => (Bold ? "b" : "") + (Wrap ? "w" : "") + (Border ? "r" : "") + (HAlign != 0 ? "h" + HAlign : "") + (VAlign != 0 ? "v" + VAlign : "");

        private static string Align(int a) => a == -4108 ? "Center" : a == -4152 ? "Right" : a == -4131 ? "Left" : a == -4160 ? "Top" : a == -4107 ? "Bottom" : null;

        public XElement StyleElement(XNamespace ss, string id)
        {
            var st = new XElement(ss + "Style", new XAttribute(ss + "ID", id));
            var al = new XElement(ss + "Alignment");
            if (Align(HAlign) != null) al.Add(new XAttribute(ss + "Horizontal", Align(HAlign)));
            if (Align(VAlign) != null) al.Add(new XAttribute(ss + "Vertical", Align(VAlign)));
            if (Wrap) al.Add(new XAttribute(ss + "WrapText", 1));
            if (al.HasAttributes) st.Add(al);
            if (Border)
                st.Add(new XElement(ss + "Borders", new[] { "Left", "Top", "Right", "Bottom" }.Select(p =>
                    new XElement(ss + "Border", new XAttribute(ss + "Position", p), new XAttribute(ss + "LineStyle", "Continuous"), new XAttribute(ss + "Weight", 1)))));
            if (Bold) st.Add(new XElement(ss + "Font", new XAttribute(ss + "Bold", 1)));
            return st;
        }
    }

    public class Worksheet
    {
        private readonly Sheets owner;
        internal readonly Dictionary<Tuple<int, int>, CellData> cells = new Dictionary<Tuple<int, int>, CellData>();
        internal readonly List<Tuple<int, int, int, int>> merges = new List<Tuple<int, int, int, int>>();
        internal readonly Dictionary<int, double> widths = new Dictionary<int, double>();
        internal Worksheet(Sheets owner) { this.owner = owner; }

        public string Name { get; set; }
        public void Delete() { owner.Remove(this); }
        /// <summary>
        /// Does nothing here; in Excel it makes this sheet the workbook's ActiveSheet, which here
        /// only Sheets.Add changes.
        /// </summary>
        public void Activate() { }

        internal CellData Cell(int r, int c)
        {
            var k = Tuple.Create(r, c);
            CellData d;
            if (!cells.TryGetValue(k, out d)) cells[k] = d = new CellData();
            return d;
        }

        internal bool IsCovered(int r, int c) => merges.Any(m => r >= m.Item1 && r <= m.Item3 && c >= m.Item2 && c <= m.Item4 && !(r == m.Item1 && c == m.Item2));

        public Range Cells(object RowIndex, object ColumnIndex) => new Range(this, Convert.ToInt32(RowIndex), Convert.ToInt32(ColumnIndex), Convert.ToInt32(RowIndex), Convert.ToInt32(ColumnIndex));

        public Range Range(object Cell1, object Cell2 = null)
        {
            var a = (Range)Cell1;
            var b = (Range)(Cell2 ?? Cell1);
            return new Range(this, Math.Min(a.r1, b.r1), Math.Min(a.c1, b.c1), Math.Max(a.r2, b.r2), Math.Max(a.c2, b.c2));
        }

        public Range Columns(object index) => new OfficeStandIn.Excel.Range(this, 1, Convert.ToInt32(index), OfficeStandIn.Excel.Range.MaxRow, Convert.ToInt32(index));
        public Range Rows(object index) => new Range(this, Convert.ToInt32(index), 1, Convert.ToInt32(index), OfficeStandIn.Excel.Range.MaxCol);
    }

    /// <summary>
    /// The getter always gives null, and only an on/off border on all four edges is kept; Excel
    /// returns and keeps the actual line style.
    /// </summary>
    public class Borders { private readonly Range r; internal Borders(Range r) { this.r = r; } public object LineStyle { get { return null; } set { r.Each(d => d.Border = value is bool b ? b : Convert.ToInt32(value) != -4142); } } }

    public class Font { private readonly Range r; internal Font(Range r) { this.r = r; } public object Bold { get { return r.First.Bold; } set { r.Each(d => d.Bold = Convert.ToBoolean(value)); } } }

    /// <summary>A block of cells (rows r1..r2, columns c1..c2).</summary>
    public class Range
    {
        internal const int MaxRow = 1048576, MaxCol = 16384;
        internal readonly Worksheet sheet;
        internal readonly int r1, c1, r2, c2;
        internal Range(Worksheet sheet, int r1, int c1, int r2, int c2) { this.sheet = sheet; this.r1 = r1; this.c1 = c1; this.r2 = r2; this.c2 = c2; }

        internal CellData First => sheet.Cell(r1, c1);

        /// <summary>Applies a setting to each cell already written in the block, and to its top-left cell.</summary>
        internal void Each(Action<CellData> set)
        {
            // For blocks over 100000 cells, such as an entire column, cells written later get no
            // formatting, whereas in Excel formatting a whole row or column also covers later
            // values.
            bool whole = (r2 - r1 + 1L) * (c2 - c1 + 1L) > 100000;
            if (whole)
                foreach (var kv in sheet.cells.Where(k => k.Key.Item1 >= r1 && k.Key.Item1 <= r2 && k.Key.Item2 >= c1 && k.Key.Item2 <= c2).ToList()) set(kv.Value);
            else
                for (int r = r1; r <= r2; r++) for (int c = c1; c <= c2; c++) set(sheet.Cell(r, c));
        }

        public object Value { get { return First.Value; } set { First.Value = value; } }
        public object Value2 { get { return Value; } set { Value = value; } }
        /// <summary>
        /// The unformatted value here; Excel gives the displayed text, with number formats applied
        /// and "#" marks when the column is too narrow.
        /// </summary>
        public string Text => Convert.ToString(First.Value);
        public int Row => r1;
        public int Column => c1;

        public object HorizontalAlignment { get { return First.HAlign; } set { Each(d => d.HAlign = Convert.ToInt32(value)); } }
        public object VerticalAlignment { get { return First.VAlign; } set { Each(d => d.VAlign = Convert.ToInt32(value)); } }
        public object WrapText { get { return First.Wrap; } set { Each(d => d.Wrap = Convert.ToBoolean(value)); } }
        public Borders Borders => new Borders(this);
        public Font Font => new Font(this);

        public object ColumnWidth
        {
            get { double w; return sheet.widths.TryGetValue(c1, out w) ? w : 8.43; }
            set { for (int c = c1; c <= c2; c++) sheet.widths[c] = Convert.ToDouble(value); }
        }

        public Range EntireRow => new Range(sheet, r1, 1, r2, MaxCol);
        public Range EntireColumn => new Range(sheet, 1, c1, MaxRow, c2);
        public Range Rows => this;
        public Range Columns => this;

        /// <summary>
        /// Across is ignored; Excel merges each row separately when it is true.
        /// </summary>
        public void Merge(object Across = null)
        {
            sheet.merges.RemoveAll(m => m.Item1 <= r2 && m.Item3 >= r1 && m.Item2 <= c2 && m.Item4 >= c1);
            if (r2 > r1 || c2 > c1) sheet.merges.Add(Tuple.Create(r1, c1, r2, c2));
        }

        public void UnMerge() { sheet.merges.RemoveAll(m => m.Item1 <= r2 && m.Item3 >= r1 && m.Item2 <= c2 && m.Item4 >= c1); }

        /// <summary>Columns get the width of their longest single-line text; rows need nothing kept.</summary>
        public void AutoFit()
        {
            // Only ranges spanning whole columns are fitted here, by character count rather than
            // measured text; Excel also fits rows and partial ranges.
            if (r1 == 1 && r2 == MaxRow)
                for (int c = c1; c <= c2; c++)
                {
                    var texts = sheet.cells.Where(k => k.Key.Item2 == c && !k.Value.Wrap && k.Value.Value != null).Select(k => Convert.ToString(k.Value.Value).Length).ToList();
                    if (texts.Count > 0) sheet.widths[c] = Math.Max(texts.Max() + 1, 8.43);
                }
        }
    }
}
