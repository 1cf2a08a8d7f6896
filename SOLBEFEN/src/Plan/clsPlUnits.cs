/*
 * Loads a plan's lines (ПланыСтроки) and optionally all data that hangs off them: hours with
 * partitions, reattestation, bans, tracks, activity modules and NIR themes. Save deletes the
 * dependents before the lines and writes them after the lines, so no child row is left without its
 * line. Lines themselves are written row by row, while the other tables are written as whole
 * tables.
 */
using SOLBEFEN.Plan;
using System.Data;
using System.Data.SqlClient;

namespace SOLBEFEN.Plan {
	/// <summary>
	/// Строки
	/// </summary>
	public static class clsPlUnits {
		/// <summary>
		/// The plan row is not null-checked, so a null row throws.
		/// </summary>
		internal static void LoadUnits(dsSOLBEFEN plds, dsSOLBEFEN.ПланыRow prow,bool loadChildren) {



			var cnn = Global.cnn;
			var da1 = new SqlDataAdapter(Global.GetSelectCommand(plds.ПланыСтроки) + " WHERE КодПлана = " + prow.Код.ToString(),cnn);
			da1.Fill(plds.ПланыСтроки);

			if (loadChildren) {
				// The flag is passed on, so the hours load also loads partitions.
				Plan.clsPlHours.LoadPlHours(plds, prow, loadChildren);
				Plan.clsPlPereatt.LoadPlPereatt(plds, prow);
				var da2 = new SqlDataAdapter(Global.GetSelectCommand(plds.ПланыСтрокиЗапрет) +
					" WHERE КодСтроки IN (Select Код From ПланыСтроки Where КодПлана = " + prow.Код.ToString() + ")", cnn);
				da2.Fill(plds.ПланыСтрокиЗапрет);

			    // An error while loading tracks is swallowed; loading continues, and
			    // ПланыСтроки_Треки may stay partly filled or empty.
			    try
			    {
			        var da5 = new SqlDataAdapter(Global.GetSelectCommand(plds.ПланыСтроки_Треки) +
			                                     " WHERE КодСтроки IN (Select Код From ПланыСтроки Where КодПлана = " +
			                                     prow.Код.ToString() + ")", cnn);
			        da5.Fill(plds.ПланыСтроки_Треки);
			    }
			    catch
			    {
			    }
			    // Errors here are swallowed too. If the modules fill throws, clsNIRThemes.Load is
			    // skipped with no sign to the caller.
			    try
			    {
			        var da3 = new SqlDataAdapter(Global.GetSelectCommand(plds.ПланыВидыДеятельностиМодули) +
			                                     " WHERE КодСтроки IN (Select Код From ПланыСтроки Where КодПлана = " + prow.Код.ToString() + ")", cnn);
			        da3.Fill(plds.ПланыВидыДеятельностиМодули);
                    Plan.clsNIRThemes.Load(plds, prow);
                }
			    catch
			    {
			    }
			}
		}

		internal static bool Save(dsSOLBEFEN plds, ref string tname, bool delete, SqlConnection cnn = null, SqlTransaction tnn = null) {
            if (cnn == null) throw new System.Exception("Строка подключения не определена! Операции с базой не могут быть осуществлены.");
            if (cnn.State != ConnectionState.Open) cnn.Open();

            try
            {
                // Sets the label before the nested saves, which receive tname by ref and may
                // change it.
                tname = "ПланыСтроки" + (delete ? " (операция удаления)" : "");
                // Dependents are removed first, and ПланыСтроки goes last.
                if (delete)
                {
                    Plan.clsNIRThemes.Save(plds, ref tname, delete, cnn, tnn);
                    Plan.clsPlPereatt.Save(plds, ref tname, delete, cnn, tnn);
                    Plan.clsPlHours.Save(plds, ref tname, delete, cnn, tnn);
                    Global.Save(plds.ПланыВидыДеятельностиМодули, ref tname, delete, cnn, tnn);
                    Global.Save(plds.ПланыСтроки_Треки, ref tname, delete, cnn, tnn);
                    Global.Save(plds.ПланыСтрокиЗапрет, ref tname, delete, cnn, tnn);
                    Global.Save(plds.ПланыСтроки, ref tname, delete, cnn, tnn);
                }

                if (!delete)
                {
                    // Each line is written on its own through Global.SaveRow with КодРодителя,
                    // before any dependent tables.
                    foreach (object r in plds.ПланыСтроки.Rows)
                        Global.SaveRow((DataRow) r, cnn, tnn, "КодРодителя", false);

                    // Dependents are saved after the lines, in the reverse of the delete order.
                    Plan.clsPlHours.Save(plds, ref tname, delete, cnn, tnn);
                    Plan.clsPlPereatt.Save(plds, ref tname, delete, cnn, tnn);
                    Global.Save(plds.ПланыСтрокиЗапрет, ref tname, delete, cnn, tnn);
                    Global.Save(plds.ПланыСтроки_Треки, ref tname, delete, cnn, tnn);
                    Global.Save(plds.ПланыВидыДеятельностиМодули, ref tname, delete, cnn, tnn);
                    Plan.clsNIRThemes.Save(plds, ref tname, delete, cnn, tnn);

                }
            }
            catch (System.Exception)
            {
                throw;
            }

			return true;
		}

	}

}
