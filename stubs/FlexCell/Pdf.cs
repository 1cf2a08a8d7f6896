// Stand-in for FlexCell's PDF export: draws the grid's visible cells, texts and merges on PDF pages through PDFsharp.
using System.Linq;
using StandInPdf;

namespace FlexCell
{
    public partial class Grid
    {
        /// <summary>Writes the visible cells as PDF pages (A4, landscape when PageSetup says so), scaled to the page width.</summary>
        public bool ExportToPDF(string fileName)
        {
            using (var pdf = new PdfPages(PageSetup.Landscape))
            {
                pdf.Grid(Enumerable.Range(0, Cols).Select(c => Column(c).Visible ? (double)Column(c).Width : 0).ToList(),
                    Enumerable.Range(0, Rows).Select(r => Row(r).Visible ? (double)Row(r).Height : 0).ToList(),
                    (r, c) => { Cell cell = RawCell(r, c); return new PdfText(cell.Text, cell.Font.SizeInPoints, cell.FontBold, PageSetup.PrintGridLines, true); }, merges);
                pdf.Save(fileName);
            }
            return true;
        }
    }
}
