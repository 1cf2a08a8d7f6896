using Microsoft.Win32;

namespace DRANOLOR
{
    /// <summary>
    /// Общие значения для программ, использующих DRANOLOR.
    /// </summary>
    public static class Main
    {
        /// <summary>Значение поля; DBNull и пустое значение дают 0</summary>
        public static dynamic GetValueIsDBNull(object value)
        {
            return SOLBEFEN.Global.GetValueIsDBNull(value);
        }

        /// <summary>Строка из значения поля; DBNull дает пустую строку</summary>
        public static string GetStrValueIsDBNull(object value)
        {
            return SOLBEFEN.Global.GetStrValueIsDBNull(value);
        }

        /// <summary>Тип установленного пакета из раздела зарегистрированного пользователя (HKLM)</summary>
        public static string PackType
        {
            get
            {
                int nUser = 0;
                using (RegistryKey key = Registry.LocalMachine.OpenSubKey(@"Software\MM&IS Laboratory\Setup\User"))
                {
                    if (key != null) int.TryParse(key.GetValue("UserNumber", 0).ToString(), out nUser);
                }
                if (nUser <= 0) return "";
                using (RegistryKey key = Registry.LocalMachine.OpenSubKey(@"Software\MM&IS Laboratory\Setup\Users\" + nUser.ToString()))
                {
                    return key == null ? "" : key.GetValue("PackType", "").ToString();
                }
            }
        }
    }

    /// <summary>x.GetValueIsDBNull() для кода DRANOLOR; internal, чтобы VB (UPVODLL) не принимал его за член Me</summary>
    internal static class MainExtensions
    {
        internal static dynamic GetValueIsDBNull(this object value) => Main.GetValueIsDBNull(value);
    }
}
