/*
 * Loads ПланыРазбиения rows into the shared dataset, either for one ПланыНовыеЧасы row or for
 * every ПланыНовыеЧасы row of a plan, and passes the table to Global.Save for writing.
 */
using System.Data.SqlClient;
using System.Windows.Forms;

namespace SOLBEFEN.Plan
{
  public static class clsPartitions
  {
    #region cruid

    internal static void LoadPartitions(dsSOLBEFEN plds, dsSOLBEFEN.ПланыНовыеЧасыRow parent)
    {
      var cnn = Global.cnn;

      SqlDataAdapter da = new SqlDataAdapter(Global.GetSelectCommand(plds.ПланыРазбиения) +
        " WHERE КодПланыНовыеЧасы = " + parent.Код.ToString(), cnn);

      da.Fill(plds.ПланыРазбиения);
    }

    internal static void LoadPartitions(dsSOLBEFEN plds, dsSOLBEFEN.ПланыRow prow)
    {
      var cnn = Global.cnn;

      // Walks from the plan through ПланыСтроки (КодПлана) to ПланыНовыеЧасы (КодОбъекта) with
      // nested subqueries, so all partitions of the plan arrive in one query.
      SqlDataAdapter da = new SqlDataAdapter(Global.GetSelectCommand(plds.ПланыРазбиения) +
        " WHERE КодПланыНовыеЧасы IN (Select Код From ПланыНовыеЧасы Where КодОбъекта IN (Select Код From ПланыСтроки Where КодПлана = " + prow.Код.ToString() + "))", cnn);

      da.Fill(plds.ПланыРазбиения);
    }

    internal static bool Save(dsSOLBEFEN plds, 
      ref string tname, bool delete,
      SqlConnection cnn = null, SqlTransaction tnn = null)
    {
      var is_ok = true;

      is_ok = Global.Save(plds.ПланыРазбиения, ref tname, delete, cnn, tnn);

      return is_ok;
    }


    #endregion
  }
}
