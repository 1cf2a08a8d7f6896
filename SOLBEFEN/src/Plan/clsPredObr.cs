/*
 * Loads a plan's prior-education rows (ПредОбразование) by plan code and saves them through
 * Global.Save.
 */
using SOLBEFEN.Plan;
using System.Data.SqlClient;

namespace SOLBEFEN.Plan {
	public static class clsPredObr {
		/// <summary>
		/// The parent is not null-checked, so a null plan row throws.
		/// </summary>
		internal static void LoadData(dsSOLBEFEN plds, dsSOLBEFEN.ПланыRow parent) {



			var cnn = Global.cnn;
			var da1 = new SqlDataAdapter(Global.GetSelectCommand(plds.ПредОбразование) +
				" WHERE КодПлана = " + parent.Код.ToString(), cnn);
			da1.Fill(plds.ПредОбразование);
		}
		internal static bool Save(dsSOLBEFEN plds, ref string tname, bool delete, SqlConnection cnn = null,
			SqlTransaction tnn = null) {
			return Global.Save(plds.ПредОбразование, ref tname, delete, cnn, tnn);
		}


	}

}
