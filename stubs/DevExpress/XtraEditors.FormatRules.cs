// Stands in for DevExpress.XtraEditors format-condition rules: an appearance applied where a value or expression holds.
using System;
using DevExpress.Utils;

namespace DevExpress.XtraEditors
{
    public enum FormatCondition { None, Equal, NotEqual, Between, NotBetween, Less, Greater, GreaterOrEqual, LessOrEqual, Expression }

    public partial class FormatConditionRuleBase
    {
        public AppearanceObject Appearance { get; } = new AppearanceObject();
    }

    /// <summary>A rule met by a cell value compared with Value1/Value2, or by an Expression on the row.</summary>
    public partial class FormatConditionRuleValue : FormatConditionRuleBase
    {
        public FormatCondition Condition { get; set; }
        public string Expression { get; set; } = "";
        public object Value1 { get; set; }
        public object Value2 { get; set; }

        internal bool MatchesValue(object v)
        {
            // An Expression rule never matches here, whereas DevExpress evaluates the Expression
            // criteria against the row.
            if (Condition == FormatCondition.None || Condition == FormatCondition.Expression) return false;
            int c1 = Compare(v, Value1);
            switch (Condition)
            {
                case FormatCondition.Equal: return c1 == 0;
                case FormatCondition.NotEqual: return c1 != 0;
                case FormatCondition.Less: return c1 < 0;
                case FormatCondition.Greater: return c1 > 0;
                case FormatCondition.LessOrEqual: return c1 <= 0;
                case FormatCondition.GreaterOrEqual: return c1 >= 0;
                case FormatCondition.Between: return c1 >= 0 && Compare(v, Value2) <= 0;
                case FormatCondition.NotBetween: return c1 < 0 || Compare(v, Value2) > 0;
            }
            return false;
        }

        internal static int Compare(object a, object b)
        {
            if (a is DBNull) a = null; if (b is DBNull) b = null;
            if (a == null || b == null) return a == null ? (b == null ? 0 : -1) : 1;
            try
            {
                if (a is IConvertible && b is IConvertible && !(a is string) && !(b is string))
                    return Convert.ToDecimal(a).CompareTo(Convert.ToDecimal(b));
            }
            catch (Exception) { }
            if (a is IComparable ca && a.GetType() == b.GetType()) return ca.CompareTo(b);
            return string.Compare(Convert.ToString(a), Convert.ToString(b), StringComparison.CurrentCulture);
        }
    }

    public partial class FormatConditionRuleExpression : FormatConditionRuleBase
    {
        public string Expression { get; set; } = "";
    }
}
