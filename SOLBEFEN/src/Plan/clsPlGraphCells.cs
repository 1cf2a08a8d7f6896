/*
 * Loads a schedule's cells and their hidden elements (HideElementGYP), and saves both tables in an
 * order set by the IdCellGYP link from hidden elements to cells.
 */
using SOLBEFEN.Plan;
using System.Data;
using System.Data.SqlClient;

namespace SOLBEFEN.Plan {
	/// <summary>
	/// Графики - ячейки
	/// </summary>
	public static class clsPlGraphCells {
		internal static void LoadGraphCells(dsSOLBEFEN plds, dsSOLBEFEN.ПланыНовыеГрафикиRow parent)
		{
			// A null schedule row loads nothing; clsPlGraphs.LoadById relies on this when the id
			// is not found.
			if (parent == null) return;
			var da = new SqlDataAdapter(Global.GetSelectCommand(plds.ПланыГрафикиЯчейки) +
			                            " WHERE КодГрафика = " + parent.Код.ToString(), Global.cnn);
			da.Fill(plds.ПланыГрафикиЯчейки);

			// Hidden elements are chosen through a subquery on the cells stored in the database,
			// not on the cells held in the dataset.
			da = new SqlDataAdapter(
				Global.GetSelectCommand(plds.HideElementGYP) + " WHERE IdCellGYP IN (SELECT Код From ПланыГрафикиЯчейки Where КодГрафика = " + parent.Код.ToString() + @")"
				,Global.cnn);
			da.Fill(plds.HideElementGYP);
		}

		internal static bool Save(dsSOLBEFEN plds, ref string tname, bool delete, SqlConnection cnn = null,
			SqlTransaction tnn = null) {
            if (cnn == null) throw new System.Exception("Строка подключения не определена! Операции с базой не могут быть осуществлены.");
            if (cnn.State != ConnectionState.Open) cnn.Open();
		    try
		    {
		        // When deleting, hidden elements go before the cells they point to; when saving,
		        // they go after the cells, so the referenced cells already exist.
		        if (delete) Global.Save(plds.HideElementGYP, ref tname, delete, cnn, tnn);
		        Global.Save(plds.ПланыГрафикиЯчейки, ref tname, delete, cnn, tnn);
		        if (!delete) Global.Save(plds.HideElementGYP, ref tname, delete, cnn, tnn);
		    }
		    catch (System.Exception)
		    {
		        throw;
		    }

            return true;
		}  


	}

}
