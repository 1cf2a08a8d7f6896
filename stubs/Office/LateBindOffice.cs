// Stand-in for LateBindOffice.WordDoc, a thin late-bound wrapper over Word: works through the Word.Application stand-in.
namespace LateBindOffice
{
    public class WordDoc
    {
        private readonly OfficeStandIn.Word.Application app = new OfficeStandIn.Word.Application();
        private readonly OfficeStandIn.Word.Document doc;

        public WordDoc(string fileName, bool visible)
        {
            app.Visible = visible;
            doc = app.Documents.Open(fileName);
        }

        /// <summary>Table number (from 1) gets single spacing, no space around paragraphs and automatic row height.</summary>
        public void FormatTable(int number, bool visibleBorders)
        {
            if (number < 1 || number > doc.Tables.Count) return;
            OfficeStandIn.Word.Table t = doc.Tables[number];
            OfficeStandIn.Word.ParagraphFormat f = t.Range.ParagraphFormat;
            f.SpaceBefore = 0; f.SpaceAfter = 0; f.SpaceBeforeAuto = false; f.SpaceAfterAuto = false; f.LineSpacingRule = 0;
            t.Rows().HeightRule = 0;
        }

        public void Save(string fileName) { doc.SaveAs(fileName); }

        public void Close() { doc.Close(); app.Quit(); }
    }
}
