// Stand-ins' print preview, shared by the FlexCell and DevExpress stand-ins (linked into both): there is no
// rendering engine, so a preview is a window with the document's plain text.
using System.Drawing;
using System.Windows.Forms;

namespace DevExpress.XtraPrinting
{
    /// <summary>A preview window showing a document's plain text.</summary>
    internal static class PrintPreview
    {
        internal static void Show(string title, string text) => ShowDialog(null, title, text);
        internal static DialogResult ShowDialog(IWin32Window owner, string title, string text)
        {
            using (var f = new Form { Text = string.IsNullOrEmpty(title) ? "Предварительный просмотр" : title, Width = 900, Height = 700 })
            {
                f.Controls.Add(new TextBox { Multiline = true, ReadOnly = true, ScrollBars = ScrollBars.Both, WordWrap = false, Dock = DockStyle.Fill, Text = text, Font = new Font(FontFamily.GenericMonospace, 9f) });
                return f.ShowDialog(owner);
            }
        }
    }
}
