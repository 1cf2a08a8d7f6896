// Stand-in for FastReport .NET's engine and exports: lays out the report's texts and tables and writes them as HTML (or a picture of the text).
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Text;
using System.Text.RegularExpressions;
using FastReport.Data;
using FastReport.Table;

namespace FastReport
{
    /// <summary>A laid-out table: rows of cells (text, column span, row span).</summary>
    internal class PreparedTable
    {
        public readonly List<List<Tuple<string, int, int>>> Rows = new List<List<Tuple<string, int, int>>>();
        public Table.TableBase Source;
    }

    internal class ReportRenderer
    {
        internal const string PageBreak = "\f";
        private readonly Report report;
        private readonly List<object> output;
        private readonly Dictionary<string, object> currentRows = new Dictionary<string, object>();

        public ReportRenderer(Report report, List<object> output) { this.report = report; this.output = output; }

        public void Run()
        {
            bool first = output.Count == 0;
            foreach (PageBase page in report.Pages)
            {
                if (!(page is ReportPage) || !page.Visible) continue;
                if (!first) output.Add(PageBreak);
                first = false;
                foreach (Base b in page.ChildObjects) Render(b);
            }
        }

        private void Render(Base b)
        {
            if (b is ComponentBase c && !c.Visible) return;
            switch (b)
            {
                case DataBand db when db.DataSource != null:
                    if (db.DataSource.rows.Count == 0) break;
                    if (db.Header != null) Render(db.Header);
                    foreach (object row in db.DataSource.rows.ToList())
                    {
                        currentRows[db.DataSource.Alias ?? db.DataSource.Name] = row;
                        currentRows[db.DataSource.Name] = row;
                        foreach (Base o in db.Objects) Render(o);
                        if (db.Child != null) Render(db.Child);
                    }
                    if (db.Footer != null) Render(db.Footer);
                    break;
                case TableBase t:
                    // A table printed again by the next row of its data band goes on in the same table.
                    PreparedTable pt = Table(t);
                    if (output.Count > 0 && output[output.Count - 1] is PreparedTable last && last.Source == t) last.Rows.AddRange(pt.Rows);
                    else output.Add(pt);
                    break;
                case TextObjectBase tx:
                    string s = Text(tx);
                    if (s.Trim() != "") output.Add(s);
                    foreach (Base o in b.ChildObjects) Render(o);
                    break;
                default:
                    foreach (Base o in b.ChildObjects) Render(o);
                    break;
            }
        }

        private PreparedTable Table(TableBase t)
        {
            var res = new PreparedTable { Source = t };
            var cols = Enumerable.Range(0, t.Columns.Count).Where(i => t.Columns[i].Visible).ToList();
            var covered = new HashSet<long>();
            for (int r = 0; r < t.Rows.Count; r++)
            {
                TableRow row = t.Rows[r];
                if (!row.Visible) continue;
                var line = new List<Tuple<string, int, int>>();
                for (int i = 0; i < row.CellCount; i++)
                {
                    if (covered.Contains((long)r << 32 | (uint)i)) continue;
                    TableCell cell = row[i];
                    int cs = Math.Max(1, cell.ColSpan), rs = Math.Max(1, cell.RowSpan);
                    for (int dr = 0; dr < rs; dr++)
                        for (int dc = 0; dc < cs; dc++)
                            if (dr + dc > 0) covered.Add((long)(r + dr) << 32 | (uint)(i + dc));
                    if (t.Columns.Count > 0 && !cols.Contains(i)) continue;
                    int visibleSpan = t.Columns.Count > 0 ? Enumerable.Range(i, cs).Count(cols.Contains) : cs;
                    line.Add(Tuple.Create(Text(cell), Math.Max(1, visibleSpan), rs));
                }
                res.Rows.Add(line);
            }
            return res;
        }

        private static readonly Regex expr = new Regex(@"\[([^\[\]]+)\]");

        /// <summary>The object's text with [Parameter] and [Source.Column] put in.</summary>
        private string Text(TextObjectBase t)
        {
            // Only a parameter name (dotted for a nested parameter) or Source.Column of the row
            // being printed is put in. Any other bracketed text stays as written, whereas
            // FastReport compiles and evaluates bracketed expressions.
            if (!t.AllowExpressions || string.IsNullOrEmpty(t.Text)) return t.Text ?? "";
            return expr.Replace(t.Text, m =>
            {
                string key = m.Groups[1].Value.Trim();
                Parameter p = report.Dictionary.Parameters.FindByName(key);
                if (p != null) return Convert.ToString(p.Value);
                int dot = key.IndexOf('.');
                object row;
                if (dot > 0 && currentRows.TryGetValue(key.Substring(0, dot), out row))
                    return Convert.ToString(DataSourceBase.GetValue(row, key.Substring(dot + 1)));
                return m.Value;
            });
        }

        public static string ToHtml(List<object> content)
        {
            var sb = new StringBuilder("<html><head><meta charset=\"utf-8\"></head><body>\n");
            foreach (object o in content)
            {
                if (o is PreparedTable t)
                {
                    sb.Append("<table border=\"1\" cellspacing=\"0\">\n");
                    foreach (var row in t.Rows)
                    {
                        sb.Append("<tr>");
                        foreach (var c in row)
                            sb.Append("<td").Append(c.Item2 > 1 ? " colspan=\"" + c.Item2 + "\"" : "").Append(c.Item3 > 1 ? " rowspan=\"" + c.Item3 + "\"" : "")
                              .Append('>').Append(Html(c.Item1)).Append("</td>");
                        sb.Append("</tr>\n");
                    }
                    sb.Append("</table>\n");
                }
                else if ((string)o == PageBreak) sb.Append("<div style=\"page-break-before:always\">" + PageBreak + "</div>\n");
                else sb.Append("<p>").Append(Html((string)o)).Append("</p>\n");
            }
            return sb.Append("</body></html>\n").ToString();
        }

        internal static string Html(string s) => (s ?? "").Replace("&", "&amp;").Replace("<", "&lt;").Replace(">", "&gt;").Replace("\r\n", "\n").Replace("\n", "<br>");

        public static string ToText(List<object> content)
        {
            var sb = new StringBuilder();
            foreach (object o in content)
            {
                if (o is PreparedTable t)
                    foreach (var row in t.Rows) sb.Append(string.Join(" | ", row.Select(c => c.Item1.Replace("\r", "").Replace("\n", " ")))).Append('\n');
                else sb.Append((string)o == PageBreak ? "\n" : (string)o + "\n");
            }
            return sb.ToString();
        }
    }
}

namespace FastReport.Export
{
    /// <summary>Writes the prepared report as HTML, whatever format the real export would write.</summary>
    public class ExportBase
    {
        public bool OpenAfterExport { get; set; }
        public bool ShowProgress { get; set; }
        public string PageRange { get; set; }

        public void Export(Report report, string fileName)
        {
            using (var s = File.Create(fileName)) Export(report, s);
        }

        /// <summary>
        /// Every export type here writes the same UTF-8 HTML, with no byte order mark, and reads
        /// none of its own settings. FastReport's PDF, RTF, Word, Excel and other exports each
        /// write their own format.
        /// </summary>
        public virtual void Export(Report report, Stream stream)
        {
            byte[] b = new UTF8Encoding(false).GetBytes(report.PreparedHtml());
            stream.Write(b, 0, b.Length);
        }
    }
}

namespace FastReport.Export.Html { public class HTMLExport : ExportBase { public bool SinglePage { get; set; } public bool Navigator { get; set; } } }
namespace FastReport.Export.Pdf { public class PDFExport : ExportBase { public bool EmbeddingFonts { get; set; } } }
namespace FastReport.Export.RichText { public class RTFExport : ExportBase { } }
namespace FastReport.Export.RTF { internal static class NamespaceHolder { } }
namespace FastReport.Export.Mht { public class MHTExport : ExportBase { } }

namespace FastReport.Export.OoXML
{
    public class Word2007Export : ExportBase
    {
        public bool Wysiwyg { get; set; } = true;
        public bool MatrixBased { get; set; }
        public string RowHeightIs { get; set; } = "Minimum";
    }

    public class Excel2007Export : ExportBase
    {
        public bool PageBreaks { get; set; } = true;
        public bool Wysiwyg { get; set; } = true;
    }
}

namespace FastReport.Export.Image
{
    public enum ImageExportFormat { Bmp, Png, Jpeg, Gif, Tiff, Metafile }

    /// <summary>Draws the prepared report's text lines on a picture.</summary>
    public class ImageExport : ExportBase
    {
        public ImageExportFormat ImageFormat { get; set; } = ImageExportFormat.Jpeg;
        public int Resolution { get; set; } = 96;
        public bool SeparateFiles { get; set; } = true;

        /// <summary>
        /// Draws the plain text of the whole report onto one picture 800 pixels wide, one line
        /// every 18 pixels. It ignores Resolution, SeparateFiles and page layout, and saves
        /// Metafile as JPEG. FastReport's image export renders each page as it is laid out.
        /// </summary>
        public override void Export(Report report, Stream stream)
        {
            string[] lines = report.PreparedText().Split('\n');
            using (var font = new Font("Arial", 10))
            using (var bmp = new Bitmap(800, Math.Max(1, lines.Length) * 18 + 20))
            {
                using (Graphics g = Graphics.FromImage(bmp))
                {
                    g.Clear(Color.White);
                    for (int i = 0; i < lines.Length; i++) g.DrawString(lines[i], font, Brushes.Black, 10, 10 + i * 18);
                }
                var f = ImageFormat == ImageExportFormat.Png ? System.Drawing.Imaging.ImageFormat.Png
                      : ImageFormat == ImageExportFormat.Bmp ? System.Drawing.Imaging.ImageFormat.Bmp
                      : ImageFormat == ImageExportFormat.Gif ? System.Drawing.Imaging.ImageFormat.Gif
                      : ImageFormat == ImageExportFormat.Tiff ? System.Drawing.Imaging.ImageFormat.Tiff
                      : System.Drawing.Imaging.ImageFormat.Jpeg;
                bmp.Save(stream, f);
            }
        }
    }
}
