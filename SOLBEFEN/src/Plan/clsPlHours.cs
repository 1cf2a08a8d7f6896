/*
 * Loads hour-distribution rows (ПланыНовыеЧасы), either for one plan line or for all lines of a
 * plan. It optionally loads their partitions through clsPartitions, and saves hours and partitions
 * in parent-child order.
 */
using SOLBEFEN.Plan;
using System.Data;
using System.Data.SqlClient;

namespace SOLBEFEN.Plan {
	/// <summary>
	/// Распределение часов
	/// </summary>
	public static class clsPlHours {
		/// <summary>
		/// Single-line overload; the hours are matched on КодОбъекта equal to the line's code.
		/// </summary>
		internal static void LoadPlHours(dsSOLBEFEN plds, dsSOLBEFEN.ПланыСтрокиRow parent,bool loadChildren) {



			var cnn = Global.cnn;
			var da1 = new SqlDataAdapter(Global.GetSelectCommand(plds.ПланыНовыеЧасы) + " WHERE КодОбъекта = " + parent.Код.ToString(),cnn);
			da1.Fill(plds.ПланыНовыеЧасы);

			if (loadChildren) {
				// The filter also catches matching rows from earlier loads, so partitions are
				// loaded once per hour row.
				foreach (dsSOLBEFEN.ПланыНовыеЧасыRow r in plds.ПланыНовыеЧасы.Select("КодОбъекта = " + parent.Код.ToString())) {
					Plan.clsPartitions.LoadPartitions(plds, r);
				}
			}
		}

		/// <summary>
		/// Plan-wide overload; the line codes come from a subquery on ПланыСтроки in the database,
		/// not from lines held in the dataset.
		/// </summary>
		internal static void LoadPlHours(dsSOLBEFEN plds, dsSOLBEFEN.ПланыRow prow,bool loadChildren) {



			var cnn = Global.cnn;
			var da1 = new SqlDataAdapter(Global.GetSelectCommand(plds.ПланыНовыеЧасы) + " WHERE КодОбъекта IN (Select Код From ПланыСтроки Where КодПлана = " + prow.Код.ToString() + ")", cnn);
			da1.Fill(plds.ПланыНовыеЧасы);

			if (loadChildren) {
				// Partitions for the whole plan are fetched in one call through the plan-row
				// overload, not one call per hour row.
				Plan.clsPartitions.LoadPartitions(plds, prow);
			}
		}

		internal static bool Save(dsSOLBEFEN plds, ref string tname, bool delete, SqlConnection cnn = null,
			SqlTransaction tnn = null) {
            if (cnn == null) throw new System.Exception("Строка подключения не определена! Операции с базой не могут быть осуществлены.");
			if (cnn.State != ConnectionState.Open) cnn.Open();
            try
            {
                // Partitions are deleted before the hours they belong to, and are saved after
                // them.
                if (delete) Plan.clsPartitions.Save(plds, ref tname, delete, cnn, tnn);
                Global.Save(plds.ПланыНовыеЧасы, ref tname, delete, cnn, tnn);
                if (!delete) Plan.clsPartitions.Save(plds, ref tname, delete, cnn, tnn);

            }
            catch (System.Exception)
            {
                throw;
            }

			return true;
		}  

	}

}
