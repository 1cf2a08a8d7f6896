// Stand-ins' PDF writer, shared by the FlexCell and DevExpress stand-ins (linked into both): lays grids, tables and text lines out on PDF pages through PDFsharp.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Linq;
using PdfSharp.Drawing;
using PdfSharp.Fonts;
using PdfSharp.Pdf;

namespace StandInPdf
{
    /// <summary>Gives PDFsharp Debian's DejaVu Sans (fonts-dejavu-core) for every family asked.</summary>
    internal class DejaVuFontResolver : IFontResolver
    {
        private const string Dir = "/usr/share/fonts/truetype/dejavu/";
        public FontResolverInfo ResolveTypeface(string familyName, bool bold, bool italic) => new FontResolverInfo(bold ? "DejaVuSans-Bold" : "DejaVuSans");
        public byte[] GetFont(string faceName) => File.ReadAllBytes(Dir + faceName + ".ttf");

        public static void Use() { if (GlobalFontSettings.FontResolver == null) GlobalFontSettings.FontResolver = new DejaVuFontResolver(); }
    }

    /// <summary>A cell as it goes on a page: its text, font size (points) and weight, border, and text centred or left.</summary>
    internal struct PdfText
    {
        public PdfText(string text, double size, bool bold, bool border, bool center) { Text = text; Size = size; Bold = bold; Border = border; Center = center; }
        public string Text; public double Size; public bool Bold, Border, Center;
    }

    /// <summary>A4 pages with 30 pt margins, filled from the top; a row that does not fit begins the next page.</summary>
    internal sealed class PdfPages : IDisposable
    {
        private const double Margin = 30;
        private readonly PdfDocument doc = new PdfDocument();
        private readonly Dictionary<double, XFont> fonts = new Dictionary<double, XFont>();
        private readonly XPen pen = new XPen(XColors.Black, 0.5);
        private PdfPage page;
        private XGraphics g;
        private double y;

        public PdfPages(bool landscape) { DejaVuFontResolver.Use(); Landscape = landscape; }

        /// <summary>The orientation of the pages begun from now on.</summary>
        public bool Landscape { get; set; }
        /// <summary>The room between the margins of a page begun now.</summary>
        public double Width => (Landscape ? 842 : 595) - 2 * Margin;

        public void NewPage()
        {
            g?.Dispose();
            page = doc.AddPage();
            page.Orientation = Landscape ? PdfSharp.PageOrientation.Landscape : PdfSharp.PageOrientation.Portrait;
            g = XGraphics.FromPdfPage(page);
            y = Margin;
        }

        private void Room(double height) { if (page == null || y + height > page.Height.Point - Margin && y > Margin) NewPage(); }

        private XFont Font(double size, bool bold)
        {
            size = Math.Round(Math.Max(3, size), 1);
            XFont f;
            if (!fonts.TryGetValue(bold ? -size : size, out f)) fonts[bold ? -size : size] = f = new XFont("DejaVu Sans", size, bold ? XFontStyleEx.Bold : XFontStyleEx.Regular);
            return f;
        }

        /// <summary>Draws a cell: its border, and its text on one line, made smaller where it is wider than the cell.</summary>
        private void Cell(XRect rect, PdfText t)
        {
            if (t.Border) g.DrawRectangle(pen, rect);
            if (string.IsNullOrEmpty(t.Text) || rect.Width < 3) return;
            string text = Flat(t.Text);
            XFont font = Font(t.Size, t.Bold);
            double w = g.MeasureString(text, font).Width, room = rect.Width - 4;
            if (w > room) font = Font(t.Size * room / w, t.Bold);
            XGraphicsState state = g.Save();
            g.IntersectClip(rect);
            g.DrawString(text, font, XBrushes.Black, new XRect(rect.X + 2, rect.Y, room, rect.Height), t.Center ? XStringFormats.Center : XStringFormats.CenterLeft);
            g.Restore(state);
        }

        private static string Flat(string text) => text.Replace("\r", "").Replace('\n', ' ').Replace('\t', ' ');

        /// <summary>
        /// Lays out a grid: column widths and row heights (0 for a hidden one), scaled down to the page width; merges as
        /// rectangles of columns (X) and rows (Y), drawn once from their first cell; cell gives each cell's text. As in a
        /// spreadsheet, a left-aligned text wider than its cell runs on over the empty cells to its right.
        /// </summary>
        public void Grid(IList<double> widths, IList<double> heights, Func<int, int, PdfText> cell, IList<Rectangle> merges)
        {
            double scale = Math.Min(1, Width / Math.Max(1, widths.Sum()));
            var left = new double[widths.Count + 1];
            var top = new double[heights.Count + 1];
            for (int c = 0; c < widths.Count; c++) left[c + 1] = left[c] + widths[c] * scale;
            for (int r = 0; r < heights.Count; r++) top[r + 1] = top[r] + heights[r] * scale;
            for (int r = 0; r < heights.Count; r++)
            {
                if (heights[r] <= 0) continue;
                Room(heights[r] * scale);
                for (int c = 0; c < widths.Count; c++)
                {
                    if (widths[c] <= 0) continue;
                    Rectangle m = merges.FirstOrDefault(x => x.Contains(c, r));
                    if (m.IsEmpty) m = new Rectangle(c, r, 1, 1);
                    else if (m.X != c || m.Y != r) continue;
                    int c2 = Math.Min(m.Right, widths.Count), r2 = Math.Min(m.Bottom, heights.Count);
                    PdfText t = cell(r, c);
                    t.Size *= scale;
                    double w = left[c2] - left[c];
                    if (!t.Center && !string.IsNullOrEmpty(t.Text) && m.Width == 1 && m.Height == 1)
                        for (int k = c2; k < widths.Count && g.MeasureString(Flat(t.Text), Font(t.Size, t.Bold)).Width + 4 > w
                            && !merges.Any(x => x.Contains(k, r)) && string.IsNullOrEmpty(cell(r, k).Text); k++) w = left[k + 1] - left[c];
                    if (t.Border && w > left[c2] - left[c]) { g.DrawRectangle(pen, Margin + left[c], y, left[c2] - left[c], top[r2] - top[r]); t.Border = false; }
                    Cell(new XRect(Margin + left[c], y, w, top[r2] - top[r]), t);
                }
                y += heights[r] * scale;
            }
        }

        /// <summary>A table of texts: columns as wide as their texts (at most 200 pt), the first row bold when it is a header;
        /// a row with fewer cells spans its last cell to the table's end.</summary>
        public void Table(IList<string[]> rows, bool header)
        {
            if (rows.Count == 0) return;
            int n = rows.Max(r => r.Length);
            var widths = new double[n];
            using (XGraphics m = XGraphics.CreateMeasureContext(new XSize(2000, 2000), XGraphicsUnit.Point, XPageDirection.Downwards))
                foreach (string[] r in rows.Where(r => r.Length == n))
                    for (int c = 0; c < n; c++) widths[c] = Math.Max(widths[c], Math.Min(200, 6 + m.MeasureString((r[c] ?? "").Replace('\n', ' '), Font(8, false)).Width));
            for (int c = 0; c < n; c++) widths[c] = Math.Max(widths[c], 12);
            var merges = rows.Select((r, i) => new Rectangle(Math.Max(0, r.Length - 1), i, n - Math.Max(0, r.Length - 1), 1)).Where(m => m.Width > 1).ToList();
            Grid(widths, rows.Select(r => 14.0).ToList(), (r, c) => new PdfText(c < rows[r].Length ? rows[r][c] : "", 8, header && r == 0, true, false), merges);
        }

        /// <summary>Lines of text; runs of tab-separated lines become tables, and a line "\f" begins a new page.</summary>
        public void Text(string text)
        {
            string[] lines = (text ?? "").Replace("\r", "").Split('\n');
            for (int i = 0; i < lines.Length; i++)
            {
                if (lines[i] == "\f") { NewPage(); continue; }
                if (lines[i].Contains('\t'))
                {
                    int j = i;
                    while (j < lines.Length && lines[j].Contains('\t')) j++;
                    Table(lines.Skip(i).Take(j - i).Select(l => l.Split('\t')).ToList(), false);
                    i = j - 1;
                    continue;
                }
                Room(13);
                Cell(new XRect(Margin, y, Width, 13), new PdfText(lines[i], 9, false, false, false));
                y += 13;
            }
        }

        public void Save(string fileName) { Finish(); doc.Save(fileName); }
        public void Save(Stream stream) { Finish(); doc.Save(stream, false); }
        private void Finish() { g?.Dispose(); g = null; if (doc.PageCount == 0) doc.AddPage(); }
        public void Dispose() { g?.Dispose(); doc.Dispose(); }
    }
}
