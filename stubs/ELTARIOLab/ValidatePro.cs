// Stand-in for the ELTARIOLab.SetupTools.netcf licence validator: it never accepts a key, so the program stays in demo mode.
namespace ELTARIOLab.SetupTools.netcf
{
    public static class ValidatePro
    {
        public static bool IsValid { get; private set; }

        public static void Validate(string key) { IsValid = false; }
    }
}
