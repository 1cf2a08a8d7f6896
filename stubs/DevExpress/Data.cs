// Stands in for DevExpress.Data: sort, summary and unbound-column kinds, and the criteria-to-RowFilter translation.
using System;
using System.Text.RegularExpressions;

namespace DevExpress.Data
{
    public enum ColumnSortOrder { None, Ascending, Descending }
    public enum SummaryItemType { Sum, Min, Max, Count, Average, Custom, None }
    public enum UnboundColumnType { Bound, Integer, Decimal, DateTime, String, Boolean, Object }

    /// <summary>Turns a criteria string ("[A] = 'x' And Contains([B], 'y')") into ADO.NET RowFilter text.</summary>
    internal static class CriteriaToRowFilter
    {
        public static string Translate(string criteria)
        {
            if (string.IsNullOrWhiteSpace(criteria)) return "";
            string s = criteria;
            s = Regex.Replace(s, @"Contains\(\s*(\[[^\]]+\])\s*,\s*'((?:[^']|'')*)'\s*\)", "CONVERT($1, 'System.String') LIKE '%$2%'", RegexOptions.IgnoreCase);
            s = Regex.Replace(s, @"StartsWith\(\s*(\[[^\]]+\])\s*,\s*'((?:[^']|'')*)'\s*\)", "CONVERT($1, 'System.String') LIKE '$2%'", RegexOptions.IgnoreCase);
            s = Regex.Replace(s, @"EndsWith\(\s*(\[[^\]]+\])\s*,\s*'((?:[^']|'')*)'\s*\)", "CONVERT($1, 'System.String') LIKE '%$2'", RegexOptions.IgnoreCase);
            s = Regex.Replace(s, @"IsNullOrEmpty\(\s*(\[[^\]]+\])\s*\)", "($1 IS NULL OR $1 = '')", RegexOptions.IgnoreCase);
            s = Regex.Replace(s, @"IsNull\(\s*(\[[^\]]+\])\s*\)", "$1 IS NULL", RegexOptions.IgnoreCase);
            s = Regex.Replace(s, @"(\[[^\]]+\])\s+Between\s*\(\s*([^,]+?)\s*,\s*([^)]+?)\s*\)", "($1 >= $2 AND $1 <= $3)", RegexOptions.IgnoreCase);
            s = Regex.Replace(s, @"\s==\s", " = ");
            s = Regex.Replace(s, @"\s!=\s", " <> ");
            s = Regex.Replace(s, @"\s&&\s", " AND ");
            s = Regex.Replace(s, @"\s\|\|\s", " OR ");
            s = Regex.Replace(s, @"\bTrue\b", "true", RegexOptions.IgnoreCase);
            s = Regex.Replace(s, @"\bFalse\b", "false", RegexOptions.IgnoreCase);
            return s;
        }
    }
}
