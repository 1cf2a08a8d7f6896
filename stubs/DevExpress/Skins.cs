// Stands in for DevExpress Skins: the code only imports the namespace; the skin manager class holds it.
namespace DevExpress.Skins
{
    public partial class SkinManager { }
}
