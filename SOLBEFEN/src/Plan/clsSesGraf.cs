/*
 * Loads a plan's intake sessions (Заезды) by plan code and saves them through Global.Save.
 */
using SOLBEFEN.Plan;
using System.Data.SqlClient;

namespace SOLBEFEN.Plan {
	/// <summary>
	/// Заезды
	/// </summary>
	public static class clsSesGraf {
		/// <summary>
		/// The parent is not null-checked, so a null plan row throws.
		/// </summary>
		internal static void LoadSesGraf(dsSOLBEFEN plds, dsSOLBEFEN.ПланыRow parent) {



			var cnn = Global.cnn;
			var da1 = new SqlDataAdapter(Global.GetSelectCommand(plds.Заезды) +
				" WHERE КодПлана = " + parent.Код.ToString(), cnn);
			da1.Fill(plds.Заезды);

		}
		internal static bool Save(dsSOLBEFEN plds, ref string tname, bool delete, SqlConnection cnn = null,
			SqlTransaction tnn = null) {
			return Global.Save(plds.Заезды, ref tname, delete, cnn, tnn);
		}
	}

}
