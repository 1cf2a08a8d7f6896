/*
 * Passes the name "УровеньОбразования" and plds to Global.LoadHandbookFromServer, returning its
 * table.
 */
using System.Data;

namespace SOLBEFEN.Plan
{
    public class clsEduLevel
    {
        public static System.Data.DataTable LoadEduLevel(dsSOLBEFEN plds)
        {
            return Global.LoadHandbookFromServer("УровеньОбразования", plds);
        }
    }
}
