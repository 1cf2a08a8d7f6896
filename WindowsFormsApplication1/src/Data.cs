/*
 * Static settings shared across the program: Program fills the connection and startup values from
 * the command line, and NagrCompare.ConnectionString and LoadTable read server, dataBase, nAuth,
 * the credentials and timeOut on each call.
 */
using System.Collections.Generic;

namespace WindowsFormsApplication1
{
    static class Data
    {
        public static string server { get; set; }
        public static string dataBase { get; set; }
        public static string sUserLogin { get; set; }
        public static string sUserPassw { get; set; }

        public static string sYearToFix { get; set; }
        public static string year { get; set; }
        public static string year1 { get; set; }
        public static string year2 { get; set; }
        public static string from1 { get; set; }
        public static string from2 { get; set; }
        public static string labelNOW1 { get; set; }
        public static string labelNOW2 { get; set; }
        public static string comparing { get; set; }
        public static string ToQuery { get; set; }

        /// <summary>
        /// Authentication mode read by ConnectionString: 1 is Windows, 2 a fixed SQL account, 3
        /// sUserLogin with sUserPassw, and any other value falls back to Windows.
        /// </summary>
        public static int nAuth { get; set; }
        /// <summary>
        /// Seconds used for both the connection and the command timeout; stays 0 unless -t is
        /// given.
        /// </summary>
        public static int timeOut { get; set; }

        public static int checkedKaf { get; set; }
        public static string sParam { get; set; }

        public static int studCount { get; set; }
        public static bool bIfEmpty { get; set; }

        public static List<string> ToHide = new List<string>();
    }
}
