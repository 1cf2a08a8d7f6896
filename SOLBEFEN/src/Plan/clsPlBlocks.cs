/*
 * Loads the discipline cycles (ПланыЦиклы) of a plan or of an OOP record, and saves them.
 * Deletions go through Global.Save as one table, while inserts and updates go row by row through
 * Global.SaveRow.
 */
using SOLBEFEN.Plan;
using System;
using System.Data;
using System.Data.SqlClient;

namespace SOLBEFEN.Plan {
	/// <summary>
	/// Циклы дисциплин
	/// </summary>
	public static class clsPlBlocks {
		/// <summary>
		/// The parent is not null-checked, so a null plan row throws.
		/// </summary>
		internal static void LoadBlocks(dsSOLBEFEN plds, dsSOLBEFEN.ПланыRow parent) {



			var cnn = Global.cnn;
			var da1 = new SqlDataAdapter(Global.GetSelectCommand(plds.ПланыЦиклы) +
				" WHERE КодПлана = " + parent.Код.ToString(), cnn);
			da1.Fill(plds.ПланыЦиклы);
		}
		/// <summary>
		/// Same table, selected by the OOP code instead of the plan code.
		/// </summary>
		internal static void LoadBlocks(dsSOLBEFEN plds, dsSOLBEFEN.ООПRow parent)
		{



			var cnn = Global.cnn;
			var da1 = new SqlDataAdapter(Global.GetSelectCommand(plds.ПланыЦиклы) +
				" WHERE КодООП = " + parent.Код.ToString(), cnn);
			da1.Fill(plds.ПланыЦиклы);
		}
		internal static bool Save(dsSOLBEFEN plds, ref string tname, bool delete, SqlConnection cnn = null, SqlTransaction tnn = null) {
            if (cnn == null) throw new System.Exception("Строка подключения не определена! Операции с базой не могут быть осуществлены.");
            if (cnn.State != ConnectionState.Open) cnn.Open();
		    try
		    {
                // tname is overwritten before any write, and the deletion pass is marked; because
                // it is passed by ref, the caller sees this label.
                tname = "ПланыЦиклы" + (delete ? " (операция удаления)" : "");

                if (delete) Global.Save(plds.ПланыЦиклы, ref tname, delete, cnn, tnn);
                if (!delete)
                {
                    // Rows are written one at a time in table order through Global.SaveRow, with
                    // the column name КодРодителя and false, rather than as a batch.
                    foreach (dsSOLBEFEN.ПланыЦиклыRow r in plds.ПланыЦиклы) Global.SaveRow(r, cnn, tnn, "КодРодителя", false);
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
