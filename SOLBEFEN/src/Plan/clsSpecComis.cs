/*
 * Loads the commissions (КомплексныеКомиссии) of one complex assessment row, and saves the table
 * through Global.Save.
 */
using SOLBEFEN.Plan;
using System.Data.SqlClient;

namespace SOLBEFEN.Plan {
	/// <summary>
	/// Комиссии
	/// </summary>
	public static class clsSpecComis {

		internal static void LoadSpecComis(dsSOLBEFEN plds,
			dsSOLBEFEN.КомплексныеФКRow parentR) {
			// A null parent loads nothing; clsSpecFK calls this once for each complex assessment
			// row.
			if (parentR == null) return;


			var cnn = Global.cnn;
			var da1 = new SqlDataAdapter(Global.GetSelectCommand(plds.КомплексныеКомиссии) +
				" WHERE КодКомплекснойФК = " + parentR.Код.ToString(), cnn);
			da1.Fill(plds.КомплексныеКомиссии);

		}
		internal static bool Save(dsSOLBEFEN plds, ref string tname, bool delete, SqlConnection cnn = null,
			SqlTransaction tnn = null) {
			// The null-connection check is left to Global.Save.
			return Global.Save(plds.КомплексныеКомиссии, ref tname, delete, cnn, tnn);
		}

	}


}
