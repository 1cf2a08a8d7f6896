// Stands in for DevExpress XtraTab: XtraTabControl and XtraTabPage as WinForms TabControl and TabPage.
using System.Windows.Forms;

namespace DevExpress.XtraTab
{
    public partial class XtraTabPage : TabPage
    {
        public XtraTabPage() { }
        public XtraTabPage(string text) : base(text) { }
        public bool PageVisible { get; set; } = true;
        public bool PageEnabled { get => Enabled; set => Enabled = value; }
        public DevExpress.XtraTab.TabPageImageOptions ImageOptions { get; } = new DevExpress.XtraTab.TabPageImageOptions();
    }
    public partial class TabPageImageOptions { public System.Drawing.Image Image { get; set; } }

    public partial class XtraTabControl : TabControl
    {
        public XtraTabPage SelectedTabPage { get => SelectedTab as XtraTabPage; set => SelectedTab = value; }
        public int SelectedTabPageIndex { get => SelectedIndex; set => SelectedIndex = value; }
    }
}
