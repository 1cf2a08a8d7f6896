/*
 * Passes the name "СправочникВидОбъекта" and plds to Global.LoadHandbookFromServer, returning its
 * table.
 */
using System.Data;
namespace SOLBEFEN.Plan
{
    public class clsUnitsVid
    {
        public static System.Data.DataTable LoadUnitsVid(dsSOLBEFEN plds)
        {
            return Global.LoadHandbookFromServer("СправочникВидОбъекта", plds);
        }
    }
}
