/*
 * Loads a plan's session norms (ЗаездыНормы) by plan code and saves them through Global.Save.
 */
using SOLBEFEN.Plan;
using System.Data.SqlClient;

namespace SOLBEFEN.Plan {
	/// <summary>
	/// Нормы
	/// </summary>
	public static class clsSesNorm {
		/// <summary>
		/// The parent is not null-checked, so a null plan row throws.
		/// </summary>
		internal static void LoadSesNorm(dsSOLBEFEN plds, dsSOLBEFEN.ПланыRow parent) {



			var cnn = Global.cnn;
			var da1 = new SqlDataAdapter(Global.GetSelectCommand(plds.ЗаездыНормы) +
				" WHERE КодПлана = " + parent.Код.ToString(), cnn);
			da1.Fill(plds.ЗаездыНормы);

		}
		internal static bool Save(dsSOLBEFEN plds, ref string tname, bool delete, SqlConnection cnn = null,
			SqlTransaction tnn = null) {
			return Global.Save(plds.ЗаездыНормы, ref tname, delete, cnn, tnn);
		}
	}

}
