/*
 * Reads plTasksAndObjForVDObl rows whose IdPlan equals the plan's Код into the shared dataset, and
 * writes the table through Global.Save.
 */
using System.Data.SqlClient;

namespace SOLBEFEN.Plan
{
  public static class clsTasksAndObjForVDObl
  {
    
  
    #region cruid

    internal static void LoadData(dsSOLBEFEN plds, dsSOLBEFEN.ПланыRow parent)
    {
      var cnn = Global.cnn;

      SqlDataAdapter da = new SqlDataAdapter(Global.GetSelectCommand(plds.plTasksAndObjForVDObl) +
        " WHERE IdPlan = " + parent.Код.ToString(), cnn);

      da.Fill(plds.plTasksAndObjForVDObl);
    }

    internal static bool Save(dsSOLBEFEN plds, 
      ref string tname, bool delete,
      SqlConnection cnn = null, SqlTransaction tnn = null)
    {
      var is_ok = true;

      is_ok = Global.Save(plds.plTasksAndObjForVDObl, ref tname, delete, cnn, tnn);

      return is_ok;
    }


    #endregion
  }
}
