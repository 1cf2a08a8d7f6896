/*
 * Loads a plan's student contingent rows (ПланыКонтингент) and saves them through Global.Save.
 */
using SOLBEFEN.Plan;
using System.Data.SqlClient;

namespace SOLBEFEN.Plan {
	/// <summary>
	/// Контингенты обучающихся
	/// </summary>
	public static class clsPlContingent {
		internal static void LoadContingent(dsSOLBEFEN plds,
			dsSOLBEFEN.ПланыRow parent) {



			var cnn = Global.cnn;
			var da1 = new SqlDataAdapter(Global.GetSelectCommand(plds.ПланыКонтингент) +
				" WHERE КодПлана = " + parent.Код.ToString(), cnn);
			da1.Fill(plds.ПланыКонтингент);

		}
		internal static bool Save(dsSOLBEFEN plds, ref string tname, bool delete, SqlConnection cnn = null,
			SqlTransaction tnn = null) {
			// Connection checks are left entirely to Global.Save.
			return Global.Save(plds.ПланыКонтингент, ref tname, delete, cnn, tnn);
		}


	}

}
