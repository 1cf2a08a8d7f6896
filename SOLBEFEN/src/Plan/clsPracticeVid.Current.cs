/*
 * Loads the whole practice-type reference table (СправочникВидыПрактик) and saves it through
 * Global.Save.
 */
using SOLBEFEN.Plan;
using System.Data.SqlClient;

namespace SOLBEFEN.Plan {
	/// <summary>
	/// Виды практик
	/// </summary>
	public static class clsPracticeVid {
		internal static void LoadPracticeVid(dsSOLBEFEN plds) {



			var cnn = Global.cnn;
			var da1 = new SqlDataAdapter(Global.GetSelectCommand(plds.СправочникВидыПрактик),cnn);
			da1.Fill(plds.СправочникВидыПрактик);
			// Clearing the filter leaves every loaded row visible through DefaultView.
			plds.СправочникВидыПрактик.DefaultView.RowFilter = "";

		}
		internal static bool Save(dsSOLBEFEN plds, ref string tname, bool delete, SqlConnection cnn = null,
			SqlTransaction tnn = null) {
			return Global.Save(plds.СправочникВидыПрактик, ref tname, delete, cnn, tnn);
		}


	}

}
