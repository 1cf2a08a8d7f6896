// Stands in for DevExpress.XtraReports.UI: a report that keeps its layout file, data and filter and builds plain-text pages.
using System;
using System.Collections;
using System.ComponentModel;
using System.Data;
using System.IO;
using System.Linq;
using DevExpress.XtraPrinting;

namespace DevExpress.XtraReports.UI
{
    /// <summary>A report: its rows (DataSource after FilterString) become pages of text.</summary>
    public partial class XtraReport : Component
    {
        const int LinesPerPage = 50;
        bool filtered;
        public string Name { get; set; } = "";
        public string DisplayName { get; set; } = "";
        public object DataSource { get; set; }
        public string DataMember { get; set; } = "";
        public string FilterString { get; set; } = "";
        public string LayoutText { get; private set; } = "";
        public PageList Pages { get; } = new PageList();

        /// <summary>Reads a saved layout; a missing file throws.</summary>
        public void LoadLayout(string fileName)
        {
            LayoutText = File.ReadAllText(fileName);
            if (string.IsNullOrEmpty(DisplayName)) DisplayName = Path.GetFileNameWithoutExtension(fileName);
        }
        public void LoadLayout(Stream stream) { using (var r = new StreamReader(stream)) LayoutText = r.ReadToEnd(); }
        /// <summary>
        /// SaveLayout writes back only the text that was last loaded, or an empty file if none was
        /// loaded, where DevExpress saves the report's current layout.
        /// </summary>
        public void SaveLayout(string fileName) => File.WriteAllText(fileName, LayoutText);

        public void ApplyFiltering() { filtered = true; }

        DataTable Table()
        {
            object ds = DataSource;
            if (ds is DataSet s) ds = !string.IsNullOrEmpty(DataMember) && s.Tables.Contains(DataMember) ? s.Tables[DataMember] : (s.Tables.Count > 0 ? s.Tables[0] : null);
            if (ds is DataView v) ds = v.ToTable();
            return ds as DataTable;
        }

        /// <summary>Builds the pages: a heading line, the filter, then the rows that pass it.</summary>
        public void CreateDocument()
        {
            Pages.Clear();
            var head = new[] { DisplayName, string.IsNullOrEmpty(FilterString) ? "" : FilterString }.Where(x => x != "").ToList();
            var lines = new System.Collections.Generic.List<string>();
            DataTable t = Table();
            if (t != null)
            {
                string crit = filtered || !string.IsNullOrEmpty(FilterString) ? DevExpress.Data.CriteriaToRowFilter.Translate(FilterString) : "";
                lines.Add(string.Join("\t", t.Columns.Cast<DataColumn>().Select(c => c.Caption)));
                using (var rows = new DataView(t, crit, "", DataViewRowState.CurrentRows))
                    lines.AddRange(rows.Cast<DataRowView>().Select(r => string.Join("\t", r.Row.ItemArray.Select(x => Convert.ToString(x)))));
            }
            else if (DataSource is IEnumerable e)
                foreach (var o in e) lines.Add(string.Join("\t", TypeDescriptor.GetProperties(o).Cast<PropertyDescriptor>().Select(p => Convert.ToString(p.GetValue(o)))));
            for (int i = 0; i == 0 || i < lines.Count; i += LinesPerPage)
            {
                var p = new Page();
                p.Lines.AddRange(head);
                p.Lines.AddRange(lines.Skip(i).Take(LinesPerPage));
                Pages.Add(p);
            }
        }

        internal string DocumentText() => string.Join(Environment.NewLine + "\f" + Environment.NewLine, Pages.Select(p => p.ToString()));
        /// <summary>The pages' text lines and tables as PDF pages.</summary>
        public void ExportToPdf(string path) { if (Pages.Count == 0) CreateDocument(); using (var pdf = new StandInPdf.PdfPages(false)) { pdf.Text(DocumentText()); pdf.Save(path); } }
        /// <summary>
        /// The pages' plain text is written as is, and ExportToHtml writes the same text, where
        /// DevExpress writes real XLSX or HTML files.
        /// </summary>
        public void ExportToXlsx(string path) { if (Pages.Count == 0) CreateDocument(); File.WriteAllText(path, DocumentText()); }
        public void ExportToHtml(string path) => ExportToXlsx(path);
    }

    /// <summary>Shows a report's pages in a preview window.</summary>
    public partial class ReportPrintTool : IDisposable
    {
        public ReportPrintTool(XtraReport report) { Report = report; }
        public XtraReport Report { get; }
        public System.Windows.Forms.DialogResult ShowPreviewDialog()
        {
            if (Report.Pages.Count == 0) Report.CreateDocument();
            return PrintPreview.ShowDialog(null, Report.DisplayName, Report.DocumentText());
        }
        public void ShowPreview() => ShowPreviewDialog();
        /// <summary>
        /// Print opens the modal preview and sends nothing to a printer, unlike DevExpress, which
        /// prints the report.
        /// </summary>
        public void Print() => ShowPreviewDialog();
        public void Dispose() { }
    }
}
