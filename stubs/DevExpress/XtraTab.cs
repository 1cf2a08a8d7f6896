// Stands in for DevExpress XtraTab: the code only imports the namespace; XtraTabControl holds it, as a WinForms TabControl.
using System.Windows.Forms;

namespace DevExpress.XtraTab
{
    public partial class XtraTabControl : TabControl { }
}
