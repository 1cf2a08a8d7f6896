/*
 * Loads the whole education-level table (Уровень_образования), with no filter, and saves it
 * through Global.Save.
 */
using SOLBEFEN.Plan;
using System.Data.SqlClient;

namespace SOLBEFEN.Plan {
	/// <summary>
	/// Уровни образования
	/// </summary>
	public static class clsPlTypes {
		internal static void LoadPlTypes(dsSOLBEFEN plds) {



			var cnn = Global.cnn;
			// The select has no WHERE clause, so every row in the table is fetched.
			var da1 = new SqlDataAdapter(Global.GetSelectCommand(plds.Уровень_образования),cnn);
			da1.Fill(plds.Уровень_образования);

		}
		internal static bool Save(dsSOLBEFEN plds, ref string tname, bool delete, SqlConnection cnn = null,
			SqlTransaction tnn = null) {
			return Global.Save(plds.Уровень_образования, ref tname, delete, cnn, tnn);
		}

	}

}
