/*
 * Loads reattestation details (ПереаттестацияДетали) for one plan line or for a whole plan, and
 * saves them through Global.Save.
 */
using SOLBEFEN.Plan;
using System.Data.SqlClient;

namespace SOLBEFEN.Plan {
	/// <summary>
	/// Переаттестация
	/// </summary>
	public static class clsPlPereatt {
		/// <summary>
		/// The parent is not null-checked, so a null line row throws.
		/// </summary>
		internal static void LoadPlPereatt(dsSOLBEFEN plds, dsSOLBEFEN.ПланыСтрокиRow parent) {



			var cnn = Global.cnn;
			var da1 = new SqlDataAdapter(Global.GetSelectCommand(plds.ПереаттестацияДетали) + " WHERE КодСтроки = " + parent.Код.ToString(),cnn);
			da1.Fill(plds.ПереаттестацияДетали);

		}

		/// <summary>
		/// Selects details for every line that the database holds under this plan, through a
		/// subquery.
		/// </summary>
		internal static void LoadPlPereatt(dsSOLBEFEN plds, dsSOLBEFEN.ПланыRow prow)
		{
			var cnn = Global.cnn;
			var da1 = new SqlDataAdapter(Global.GetSelectCommand(plds.ПереаттестацияДетали) + " WHERE КодСтроки IN (Select Код From ПланыСтроки Where КодПлана = " + prow.Код.ToString() + ")", cnn);
			da1.Fill(plds.ПереаттестацияДетали);
		}
		internal static bool Save(dsSOLBEFEN plds, ref string tname, bool delete, SqlConnection cnn = null,
			SqlTransaction tnn = null) {
			// The null-connection check is left to Global.Save.
			return Global.Save(plds.ПереаттестацияДетали, ref tname, delete, cnn, tnn);
		}
	}

}
