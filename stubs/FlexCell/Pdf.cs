// Stand-in for FlexCell's PDF export: draws the grid's visible cells, texts and merges on PDF pages through PDFsharp.
using System;
using System.IO;
using System.Linq;
using PdfSharp.Drawing;
using PdfSharp.Fonts;
using PdfSharp.Pdf;

namespace FlexCell
{
    /// <summary>Gives PDFsharp Debian's DejaVu Sans (fonts-dejavu-core) for every family asked.</summary>
    internal class DejaVuFontResolver : IFontResolver
    {
        private const string Dir = "/usr/share/fonts/truetype/dejavu/";
        public FontResolverInfo ResolveTypeface(string familyName, bool bold, bool italic) => new FontResolverInfo(bold ? "DejaVuSans-Bold" : "DejaVuSans");
        public byte[] GetFont(string faceName) => File.ReadAllBytes(Dir + faceName + ".ttf");

        public static void Use() { if (GlobalFontSettings.FontResolver == null) GlobalFontSettings.FontResolver = new DejaVuFontResolver(); }
    }

    public partial class Grid
    {
        /// <summary>Writes the visible cells as PDF pages (A4, landscape when PageSetup says so), scaled to the page width.</summary>
        public bool ExportToPDF(string fileName)
        {
            DejaVuFontResolver.Use();
            var vr = Enumerable.Range(0, Rows).Where(r => Row(r).Visible).ToList();
            var vc = Enumerable.Range(0, Cols).Where(c => Column(c).Visible).ToList();
            double total = vc.Sum(c => Column(c).Width);
            using (var doc = new PdfDocument())
            {
                PdfPage page = null; XGraphics g = null;
                double margin = 30, scale = 1, y = 0;
                foreach (int r in vr)
                {
                    double h = Row(r).Height;
                    if (page == null || y + h * scale > page.Height.Point - margin)
                    {
                        g?.Dispose();
                        page = doc.AddPage();
                        page.Orientation = PageSetup.Landscape ? PdfSharp.PageOrientation.Landscape : PdfSharp.PageOrientation.Portrait;
                        g = XGraphics.FromPdfPage(page);
                        scale = Math.Min(1, (page.Width.Point - 2 * margin) / Math.Max(1, total));
                        y = margin;
                    }
                    double x = margin;
                    foreach (int c in vc)
                    {
                        double w = Column(c).Width;
                        System.Drawing.Rectangle? m = MergeOf(r, c);
                        if (m == null || m.Value.Y == r && m.Value.X == c)
                        {
                            double mw = m == null ? w : Enumerable.Range(m.Value.X, m.Value.Width).Where(vc.Contains).Sum(i => Column(i).Width);
                            double mh = m == null ? h : Enumerable.Range(m.Value.Y, m.Value.Height).Where(vr.Contains).Sum(i => Row(i).Height);
                            var rect = new XRect(x, y, mw * scale, mh * scale);
                            if (PageSetup.PrintGridLines) g.DrawRectangle(XPens.Black, rect);
                            Cell cell = RawCell(r, c);
                            if (cell.Text != "")
                                g.DrawString(cell.Text.Replace("\r", "").Replace("\n", " "), new XFont("DejaVu Sans", Math.Max(4, cell.Font.SizeInPoints * scale), cell.FontBold ? XFontStyleEx.Bold : XFontStyleEx.Regular),
                                    XBrushes.Black, rect, XStringFormats.Center);
                        }
                        x += w * scale;
                    }
                    y += h * scale;
                }
                g?.Dispose();
                if (doc.PageCount == 0) doc.AddPage();
                doc.Save(fileName);
            }
            return true;
        }
    }
}
