// Stands in for DevExpress.LookAndFeel (the part used by editors and forms): the chosen skin, kept as set.
namespace DevExpress.LookAndFeel
{
    public partial class UserLookAndFeel
    {
        public string SkinName { get; set; } = "";
        public bool UseDefaultLookAndFeel { get; set; } = true;
    }
}
