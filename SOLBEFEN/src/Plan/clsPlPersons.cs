/*
 * Loads and saves two plan link tables: internal officials (ДолжЛица_Планы) and external officials
 * (PlanyExternalOfficials). Each table has its own load method and save method, and both tables
 * use Global.Save.
 */
using SOLBEFEN.Plan;
using System.Data.SqlClient;

namespace SOLBEFEN.Plan {
	/// <summary>
	/// Планы методистов
	/// </summary>
	public static class clsPlPersons {
		/// <summary>
		/// The parent is not null-checked, so a null plan row throws.
		/// </summary>
		internal static void LoadPlPersons(dsSOLBEFEN plds, dsSOLBEFEN.ПланыRow parent) {



			var cnn = Global.cnn;
			var da1 = new SqlDataAdapter(Global.GetSelectCommand(plds.ДолжЛица_Планы) +
				" WHERE КодПлана = " + parent.Код.ToString(), cnn);
			da1.Fill(plds.ДолжЛица_Планы);
		}
		internal static bool Save(dsSOLBEFEN plds, ref string tname, bool delete, SqlConnection cnn = null,
			SqlTransaction tnn = null) {
			// Only ДолжЛица_Планы is written here; external officials are not.
			return Global.Save(plds.ДолжЛица_Планы, ref tname, delete, cnn, tnn);
		}

        /// <summary>
        /// Привязка внешних должностных лиц к планам
        /// </summary>
        internal static void LoadPlExternalOfficials(dsSOLBEFEN plds, dsSOLBEFEN.ПланыRow parent)
        {



            var cnn = Global.cnn;
            var da1 = new SqlDataAdapter(Global.GetSelectCommand(plds.PlanyExternalOfficials) +
                " WHERE IdPlan = " + parent.Код.ToString(), cnn);
            da1.Fill(plds.PlanyExternalOfficials);
        }

        /// <summary>
        /// PlanyExternalOfficials is written only through this method, so a caller must call it in
        /// addition to Save.
        /// </summary>
        internal static bool SaveExternalOfficials(dsSOLBEFEN plds, ref string tname, bool delete, SqlConnection cnn = null,
            SqlTransaction tnn = null)
        {
            return Global.Save(plds.PlanyExternalOfficials, ref tname, delete, cnn, tnn);
        }
	}

}
