// Stands in for DevExpress XtraTabbedMdi: the code only imports the namespace; the manager class holds it.
namespace DevExpress.XtraTabbedMdi
{
    public partial class XtraTabbedMdiManager : System.ComponentModel.Component { }
}
