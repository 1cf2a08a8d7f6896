/*
 * Passes the name "СправочникТипОбъекта" and plds to Global.LoadHandbookFromServer, returning its
 * table.
 */
using System.Data;

namespace SOLBEFEN.Plan
{
    public class clsUnitsType
    {
        public static System.Data.DataTable LoadUnitsType(dsSOLBEFEN plds)
        {
            return Global.LoadHandbookFromServer("СправочникТипОбъекта",plds);
        }
    }
}
