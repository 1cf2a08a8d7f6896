// Stands in for DevExpress XtraSplashScreen: the code only imports the namespace; the manager class holds it.
namespace DevExpress.XtraSplashScreen
{
    public partial class SplashScreenManager { }
}
