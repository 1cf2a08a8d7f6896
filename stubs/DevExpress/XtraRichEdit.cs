// Stands in for DevExpress XtraRichEdit: the document format and scroll bar settings its editors keep.
namespace DevExpress.XtraRichEdit
{
    public enum DocumentFormat { Undefined, PlainText, Rtf, Html, OpenXml, Mht, WordML, OpenDocument, Doc }
    public enum RichEditScrollbarVisibility { Auto, Visible, Hidden }
}

namespace DevExpress.XtraRichEdit.API.Native
{
    /// <summary>A range of a document: where it starts and how long it is.</summary>
    public partial class DocumentRange
    {
        public int Start { get; set; }
        public int Length { get; set; }
    }
}

namespace DevExpress.XtraRichEdit.Layout
{
    /// <summary>The unit a document layout is measured in.</summary>
    public enum LayoutUnit { Document, Twip, Pixel, Point }
}
