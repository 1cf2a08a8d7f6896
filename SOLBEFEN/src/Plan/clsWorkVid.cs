/*
 * Passes the name "СправочникВидыРабот" and plds to Global.LoadHandbookFromServer, returning its
 * table.
 */
using System.Data;
namespace SOLBEFEN.Plan
{
    public class clsWorkVid
    {
        public static System.Data.DataTable LoadWorkVid(dsSOLBEFEN plds)
        {
            return Global.LoadHandbookFromServer("СправочникВидыРабот",plds);
        }

    }
}
