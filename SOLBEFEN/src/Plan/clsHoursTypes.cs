/*
 * Passes the name "СправочникТипаЧасов" and plds to Global.LoadHandbookFromServer, returning its
 * table.
 */
using System.Data;

namespace SOLBEFEN.Plan
{
    public class clsHoursTypes
    {
        public static System.Data.DataTable LoadHoursTypes(dsSOLBEFEN plds)
        {
            return Global.LoadHandbookFromServer("СправочникТипаЧасов",plds);
        }

    }
}
