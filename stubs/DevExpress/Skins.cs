// Stands in for DevExpress Skins: skin registration, kept as a no-op (WinForms draws its own look).
namespace DevExpress.Skins
{
    public partial class SkinManager
    {
        public static SkinManager Default { get; } = new SkinManager();
        public static void EnableFormSkins() { }
        public static void EnableMdiFormSkins() { }
        public void RegisterAssembly(System.Reflection.Assembly assembly) { }
    }
}
