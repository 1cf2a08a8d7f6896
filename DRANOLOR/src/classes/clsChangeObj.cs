/*
 * Records one edited value as an object name, a class string, an old value and a new value,
 * optionally tied to a discipline, and classifies the edit through IsCorrect. The constructor
 * turns null values into DBNull.Value, so IsCorrect can compare against DBNull and call ToString
 * on both values without null checks.
 */
namespace DRANOLOR.classes
{
    using System;

    public class clsChangeObj
    {
        public bool OneWay = false;

        public clsChangeObj(string ObjectName, string ObjectIdCl, object ObjectID1, object ObjectID2, int DiscID = 0, string DiscName = "")
        {
            this.ObjectName = ObjectName;
            this.ObjectIdCl = ObjectIdCl;
            this.ObjectID1 = (ObjectID1 == null) ? DBNull.Value : ObjectID1;
            this.ObjectID2 = (ObjectID2 == null) ? DBNull.Value : ObjectID2;
            this.DiscID = DiscID;
            this.DiscName = DiscName;
            // A zero DiscID clears DiscName, and an empty DiscName sends IsCorrect down its
            // non-discipline branches whatever name was passed.
            if (this.DiscID == 0)
            {
                this.DiscName = "";
            }
        }

        /// <summary>
        /// Returns 1, 0 or -1. Values are compared by their ToString text, so an int 5 and a string
        /// "5" count as equal.
        /// </summary>
        public int IsCorrect()
        {
            if (this.DiscName != "")
            {
                if (((this.ObjectName == "СправочникВидыРабот") && (this.ObjectID1 != DBNull.Value)) && ((this.ObjectID2 != DBNull.Value) && (this.ObjectID1.ToString() != this.ObjectID2.ToString())))
                {
                    return 1;
                }
                if (this.ObjectName == "Кафедры")
                {
                    if (this.ObjectID2 != DBNull.Value)
                    {
                        return ((this.ObjectID1.ToString() != this.ObjectID2.ToString()) ? 1 : 0);
                    }
                    return -1;
                }
                return 0;
            }
            if ((((this.ObjectName == "План") || (this.ObjectName == "Министерство")) || ((this.ObjectName == "ПланОдобрен") || (this.ObjectName == "ГодНачалаПодготовки"))) || ((this.ObjectName == "ОдобренДата") || (this.ObjectName == "ОдобренДок") || (this.ObjectName == "Утверждён") || (this.ObjectName == "Согласовано")) || (this.ObjectName == "IsSevenDaysInLastWeekGYP"))
            {
                int num2;
                // For the start-year name, a new value that is not an integer returns 0.
                // DBNull.Value gives an empty string, so a cleared year yields 0 rather than -1.
                if ((this.ObjectName == "ГодНачалаПодготовки") && !int.TryParse(this.ObjectID2.ToString(), out num2))
                {
                    return 0;
                }
                if (this.ObjectID2 != DBNull.Value)
                {
                    return 1;
                }
                return -1;
            }
            // Other names need an old value whose text differs from the new one. For example, old
            // 3 and new DBNull give "3" against "", so the result is -1, or 0 for
            // "СправочникВидыРабот".
            if (((this.ObjectName != "") && (this.ObjectID1 != DBNull.Value)) && (this.ObjectID1.ToString() != this.ObjectID2.ToString()))
            {
                if (this.ObjectID2 != DBNull.Value)
                {
                    return 1;
                }
                if (this.ObjectName != "СправочникВидыРабот")
                {
                    return -1;
                }
                return 0;
            }
            return 0;
        }

        public string ObjectName { get; private set; } = "";

        public string ObjectIdCl { get; private set; } = "";

        public object ObjectID1 { get; private set; } = DBNull.Value;

        public object ObjectID2 { get; private set; } = DBNull.Value;

        public int DiscID { get; private set; }

        public string DiscName { get; private set; } = "";
    }
}
