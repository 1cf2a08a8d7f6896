/*
 * Passes the name "СправочникБазы" and plds to Global.LoadHandbookFromServer, returning its table.
 */
using System.Data;

namespace SOLBEFEN.Plan
{
    public class clsEduBase
    {
        public static System.Data.DataTable LoadEduBase(dsSOLBEFEN plds)
        {
            return Global.LoadHandbookFromServer("СправочникБазы",plds);
        }
    }
}
