// Stands in for DevExpress XtraSpreadsheet: SpreadsheetControl is a read-only grid showing the active sheet of its workbook.
using System;
using System.Linq;
using System.Text;
using System.Windows.Forms;
using DevExpress.Spreadsheet;

namespace DevExpress.XtraSpreadsheet
{
    public partial class SpreadsheetImportEncodingOptions { public Encoding Encoding { get; set; } = Encoding.UTF8; }
    public partial class SpreadsheetImportOptions
    {
        public SpreadsheetImportEncodingOptions Csv { get; } = new SpreadsheetImportEncodingOptions();
        public SpreadsheetImportEncodingOptions Txt { get; } = new SpreadsheetImportEncodingOptions();
    }
    public partial class SpreadsheetPrintOptions { public bool PrintPlaceholders { get; set; } }
    public partial class SpreadsheetControlOptions
    {
        public SpreadsheetImportOptions Import { get; } = new SpreadsheetImportOptions();
        public SpreadsheetPrintOptions Print { get; } = new SpreadsheetPrintOptions();
    }

    public partial class SpreadsheetControl : DataGridView
    {
        /// <summary>
        /// The grid is read-only, where the DevExpress control lets users edit cells.
        /// </summary>
        public SpreadsheetControl() { ReadOnly = true; AllowUserToAddRows = false; RowHeadersVisible = false; }
        /// <summary>The grid's selected cells become the active sheet's selection.</summary>
        protected override void OnSelectionChanged(EventArgs e)
        {
            base.OnSelectionChanged(e);
            var cells = SelectedCells.Cast<DataGridViewCell>().ToList();
            if (cells.Count == 0 || ActiveWorksheet == null) return;
            ActiveWorksheet.Selection = ActiveWorksheet.Range.FromLTRB(cells.Min(c => c.ColumnIndex), cells.Min(c => c.RowIndex), cells.Max(c => c.ColumnIndex), cells.Max(c => c.RowIndex));
        }
        public Workbook Document { get; } = new Workbook();
        public SpreadsheetControlOptions Options { get; } = new SpreadsheetControlOptions();
        public Worksheet ActiveWorksheet => Document.Worksheets.ActiveWorksheet;
        public bool LoadDocument(string fileName) { bool ok = Document.LoadDocument(fileName); ShowSheet(); return ok; }
        public bool LoadDocument(string fileName, DocumentFormat format) { bool ok = Document.LoadDocument(fileName, format); ShowSheet(); return ok; }
        public void SaveDocument(string fileName) => Document.SaveDocument(fileName);
        public void SaveDocument(string fileName, DocumentFormat format) => Document.SaveDocument(fileName, format);
        public void ExportToPdf(string fileName) => Document.ExportToPdf(fileName);
        public void BeginUpdate() { }
        public void EndUpdate() => ShowSheet();
        /// <summary>Fills the grid with the active sheet's used cells.</summary>
        public void ShowSheet()
        {
            var sh = ActiveWorksheet;
            Rows.Clear(); Columns.Clear();
            if (sh == null) return;
            int rows = sh.Rows.LastUsedIndex, cols = sh.Columns.LastUsedIndex;
            // Headers repeat after Z, so the 27th column is headed A again, where spreadsheets go
            // on with AA.
            for (int c = 0; c <= cols; c++) Columns.Add("c" + c, ((char)('A' + c % 26)).ToString());
            for (int r = 0; r <= rows; r++) Rows.Add(Enumerable.Range(0, cols + 1).Select(c => (object)sh.Cells[r, c].DisplayText).ToArray());
        }
    }
}

namespace DevExpress.XtraSpreadsheet.Services.Implementation
{
    /// <summary>Chart services a workbook is given; they hold nothing (charts are not drawn).</summary>
    public partial class ChartControllerFactoryService { }
    public partial class ChartImageService { }
}
