/*
 * Loads the ДолжностныеЛица table, optionally only the people whose validity range covers the
 * current moment, and the whole ExternalOfficials table; each table has its own Save that forwards
 * to Global.Save.
 */
using System;
using System.Data.SqlClient;
using System.Windows.Forms;

// ReSharper disable once CheckNamespace
namespace SOLBEFEN.Plan
{
  public static class clsPersons
  {
    #region cruid

    internal static void LoadAllPersons(dsSOLBEFEN plds, bool only_actual = true)
    {
      // Forwards to the table overload so the same filter can fill a table outside the dataset.
      LoadAllPersons(plds.ДолжностныеЛица, only_actual); 
    }

    internal static void LoadAllPersons(dsSOLBEFEN.ДолжностныеЛицаDataTable pdt, bool only_actual = true)
    {
      var cnn = Global.cnn;

      // With only_actual set, a row is kept when the current moment falls inside [АктуальноС,
      // АктуальноДо], and a null bound leaves that side open; the time text is converted with SQL
      // Server style 104, the dd.mm.yyyy form.
      SqlDataAdapter da = new SqlDataAdapter(Global.GetSelectCommand(pdt) + 
        (only_actual ? " WHERE (CONVERT(DATETIME, '" + DateTime.Now.ToString() + "', 104) >= АктуальноС OR АктуальноС is null) AND (CONVERT(DATETIME, '" + DateTime.Now.ToString() + "', 104) <= АктуальноДо OR АктуальноДо is null)" : ""), cnn);

      da.Fill(pdt);
    }

    internal static bool Save(dsSOLBEFEN plds, 
      ref string tname, bool delete,
      SqlConnection cnn = null, SqlTransaction tnn = null)
    {
      var is_ok = true;

      is_ok = Global.Save(plds.ДолжностныеЛица, ref tname, delete, cnn, tnn);

      return is_ok;
    }


    /*
     * Загрузка table ExternalOfficials
     */

    internal static void LoadExternalOfficials(dsSOLBEFEN plds)
    {
      LoadExternalOfficials(plds.ExternalOfficials);
    }

    internal static void LoadExternalOfficials(dsSOLBEFEN.ExternalOfficialsDataTable pdt)
    {
      var cnn = Global.cnn;

      // Has no WHERE clause, so every ExternalOfficials row is read.
      var da = new SqlDataAdapter(Global.GetSelectCommand(pdt), cnn);

      da.Fill(pdt);
    }

    internal static bool SaveExternalOfficials(dsSOLBEFEN plds, 
      ref string tname, bool delete,
      SqlConnection cnn = null, SqlTransaction tnn = null)
    {
      var is_ok = true;

      is_ok = Global.Save(plds.ExternalOfficials, ref tname, delete, cnn, tnn);

      return is_ok;
    }
    #endregion
  }
}
