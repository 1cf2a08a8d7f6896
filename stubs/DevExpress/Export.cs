// Stands in for DevExpress Export: export settings and the per-cell customizing event, kept as set.
using System.Drawing;

namespace DevExpress.Export
{
    public enum ExportType { Default, DataAware, WYSIWYG }
    public partial class XlFormattingObject
    {
        public Color BackColor { get; set; }
        public Font Font { get; set; }
        public string FormatString { get; set; }
    }
    public partial class CustomizeCellEventArgs
    {
        public string ColumnFieldName { get; set; }
        public int RowHandle { get; set; }
        public object Value { get; set; }
        public XlFormattingObject Formatting { get; set; } = new XlFormattingObject();
        public bool Handled { get; set; }
    }
    public delegate void CustomizeCellEventHandler(CustomizeCellEventArgs ea);
}
