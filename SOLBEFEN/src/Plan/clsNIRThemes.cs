/*
 * Loads and saves a plan's research-work sections and their per-period rows in the dataset. Load
 * first selects sections through the plan's ПланыСтроки rows, then selects periods through those
 * same sections, so both tables are filtered by the same plan. Save needs a connection from the
 * caller, passes on the caller's transaction if one is given, and orders the two table writes by
 * whether deletion is requested.
 */
using System;
using System.Data;
using System.Data.SqlClient;

namespace SOLBEFEN.Plan
{
    #region Тематики НИР
    /// <summary>
    /// Класс тематик НИР учебного плана.
    /// </summary>
    public static class clsNIRThemes
    {
        /// <summary>
        /// Внутренняя функция загрузки тематик НИР для учебного плана
        /// </summary>
        /// <param name="plds"></param>
        /// <param name="prow"></param>
        internal static void Load(dsSOLBEFEN plds, dsSOLBEFEN.ПланыRow prow)
        {
            SqlConnection cnn = Global.cnn;
            SqlDataAdapter da = new SqlDataAdapter(Global.GetSelectCommand(plds.ПланыРазделы) + @" WHERE КодСтроки IN (Select Код From ПланыСтроки Where КодПлана = " + prow.Код.ToString() + ")", cnn);
            da.Fill(plds.ПланыРазделы);

            // Periods carry only КодРаздела, so filtering by plan takes two nested IN subqueries.
            da = new SqlDataAdapter(Global.GetSelectCommand(plds.ПланыРазделыПериоды) + @" WHERE КодРаздела IN (Select Код From ПланыРазделы Where КодСтроки IN (Select Код From ПланыСтроки Where КодПлана = " + prow.Код.ToString() + "))", cnn);
            da.Fill(plds.ПланыРазделыПериоды);
        }
        
        /// <summary>
        /// Внутренняя функция сохранения тематик НИР
        /// </summary>
        /// <param name="plds"></param>
        /// <param name="tname"></param>
        /// <param name="delete"></param>
        /// <param name="cnn"></param>
        /// <param name="tnn"></param>
        /// <returns></returns>
        internal static bool Save(dsSOLBEFEN plds, ref string tname, bool delete, SqlConnection cnn = null, SqlTransaction tnn = null)
        {
            // Unlike Load, this does not fall back to Global.cnn: a null connection throws before
            // anything is written.
            if (cnn == null)
            {
                throw new Exception("Строка подключения не определена! Операции с базой не могут быть осуществлены.");
            }
            if (cnn.State != ConnectionState.Open)
            {
                cnn.Open();
            }
            try
            {

                // The table label is set before the calls, and tname is then passed by ref to
                // Global.Save.
                tname = "ПланыРазделы" + (delete ? " (операция удаления)" : "");

                // Deletion goes child-first (periods, then sections); saving goes parent-first
                // (sections, then periods).
                if (delete)
                {
                    Global.Save(plds.ПланыРазделыПериоды, ref tname, delete, cnn, tnn);
                    Global.Save(plds.ПланыРазделы, ref tname, delete, cnn, tnn);
                }

                if (!delete)
                {
                    Global.Save(plds.ПланыРазделы, ref tname, delete, cnn, tnn);
                    Global.Save(plds.ПланыРазделыПериоды, ref tname, delete, cnn, tnn);
                }
            }
            catch (Exception) { throw; }

            return true;
        }

    #endregion

    }

}
