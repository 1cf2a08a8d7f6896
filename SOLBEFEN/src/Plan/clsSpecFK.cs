/*
 * Loads a plan's complex assessments (КомплексныеФК) and optionally, for each one, its commissions
 * and its plan-line links (Строки_КомплексныеФК). Save orders these three tables so that child
 * rows are deleted before their parent and written after it.
 */
using SOLBEFEN.Plan;
using System.Data;
using System.Data.SqlClient;

namespace SOLBEFEN.Plan {
	public static class clsSpecFK {
		/// <summary>
		/// The plan row is not null-checked, so a null row throws.
		/// </summary>
		internal static void LoadSpecFK(dsSOLBEFEN plds,
			dsSOLBEFEN.ПланыRow parent,bool loadChildren) {



			var cnn = Global.cnn;
			var da1 = new SqlDataAdapter(Global.GetSelectCommand(plds.КомплексныеФК) +
				" WHERE КодПлана = " + parent.Код.ToString(), cnn);
			da1.Fill(plds.КомплексныеФК);
			if (loadChildren) {
				// This loops over every row in КомплексныеФК, including rows from earlier loads,
				// and runs two queries per row; rows loaded twice are fetched again.
				foreach (dsSOLBEFEN.КомплексныеФКRow r in plds.КомплексныеФК) {
					clsSpecComis.LoadSpecComis(plds, r);
					SqlDataAdapter da28 = new SqlDataAdapter(Global.GetSelectCommand(plds.Строки_КомплексныеФК) + " WHERE КодКомплекснойФК=" + r.Код.ToString(), cnn);
					da28.Fill(plds.Строки_КомплексныеФК);
                }
			}
		}
		internal static bool Save(dsSOLBEFEN plds, ref string tname, bool delete, SqlConnection cnn = null,
			SqlTransaction tnn = null) {
            if (cnn == null) throw new System.Exception("Строка подключения не определена! Операции с базой не могут быть осуществлены.");
            if (cnn.State != ConnectionState.Open) cnn.Open();
		    try
		    {
		        // When deleting, line links and commissions go before their assessment rows; when
		        // saving, the order is reversed, so each child row has its parent.
		        if (delete)
		        {
                    Global.Save(plds.Строки_КомплексныеФК, ref tname, delete, cnn, tnn);
                    Plan.clsSpecComis.Save(plds, ref tname, delete, cnn, tnn);
                }

		        Global.Save(plds.КомплексныеФК, ref tname, delete, cnn, tnn);
		        if (!delete)
		        {
		            Plan.clsSpecComis.Save(plds, ref tname, delete, cnn, tnn);
                    Global.Save(plds.Строки_КомплексныеФК, ref tname, delete, cnn, tnn);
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
