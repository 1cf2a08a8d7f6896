/*
 * Loads "СправочникВидыПрактик" through Global.LoadHandbookFromServer and, when a table returns,
 * clears its default view's row filter.
 */
using System.Data;

namespace SOLBEFEN.Plan
{
    public class clsPracticeVid
    {
        public static System.Data.DataTable LoadPracticeVid(dsSOLBEFEN plds)
        {
            System.Data.DataTable dt = Global.LoadHandbookFromServer("СправочникВидыПрактик", plds);
            if (dt != null)
                dt.DefaultView.RowFilter = "";
            return dt;
        }
    }
}
