/*
 * Loads and saves one plan's ПадежныеЗначения rows, keyed by КодПлана, in the shared dsSOLBEFEN
 * dataset.
 */
using SOLBEFEN;
using System.Data.SqlClient;
using System.Windows.Forms;
using SOLBEFEN.Plan;

namespace SOLBEFEN.Plan
{
    public static class clsPadegi
    {
        /// <summary>
        /// Fills ПадежныеЗначения by КодПлана equal to parent.Код, so parent must not be null.
        /// </summary>
        internal static void LoadData(dsSOLBEFEN plds, dsSOLBEFEN.ПланыRow parent)
        {
            SqlConnection cnn = Global.cnn;
            SqlDataAdapter da = new SqlDataAdapter(Global.GetSelectCommand(plds.ПадежныеЗначения) +
    " WHERE КодПлана = " + parent.Код.ToString(), cnn);
            da.Fill(plds.ПадежныеЗначения);
        }

        /// <summary>
        /// Passes the delete flag, connection and transaction straight to Global.Save.
        /// clsPlans.Save calls this once with true and later with false.
        /// </summary>
        internal static bool Save(dsSOLBEFEN plds, ref string tname, bool delete, SqlConnection cnn = null, SqlTransaction tnn = null)
        {
            return Global.Save(plds.ПадежныеЗначения, ref tname, delete, cnn, tnn);
        }
    }
}
