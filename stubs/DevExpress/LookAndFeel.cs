// Stands in for DevExpress LookAndFeel: the default look-and-feel object (its skin name kept as set).
namespace DevExpress.LookAndFeel
{
    public partial class UserLookAndFeel
    {
        public static UserLookAndFeel Default { get; } = new UserLookAndFeel();
    }
}
