/*
 * Wraps one schedule row (ПланыНовыеГрафики) taken from the workspace dataset. LoadById fills the
 * row and can optionally add its semesters and cells. The static Save writes the schedule, its
 * semesters and its cells, ordering them so that children are removed first and added last.
 */
using SOLBEFEN.Plan;
using System;
using System.Data;
using System.Data.SqlClient;

namespace SOLBEFEN.Plan {
	/// <summary>
	/// Графики (ГПС)
	/// </summary>
	public class clsPlGraphs {
		/// <summary>
		/// Stays null until LoadById runs; ID dereferences it, so reading ID earlier throws.
		/// </summary>
		internal dsSOLBEFEN.ПланыНовыеГрафикиRow dataR;
		public clsWorkSpace ws { get; private set; }
		public dsSOLBEFEN plds { get; private set; }
		/// <summary>
		/// ws must be non-null, because plds is read from it at once.
		/// </summary>
		public clsPlGraphs(clsWorkSpace ws) {
			this.ws = ws;
			this.plds = ws.plds;
		}
		/// <summary>Код графика (соответвует полю Код таблицы ПланыНовыеГрафики)</summary>
		public int ID { get { return this.dataR.Код; } }
		public void LoadById(int ID,bool loadChildren) {
		    var cnn = Global.cnn;
			var da1 = new SqlDataAdapter(Global.GetSelectCommand(this.plds.ПланыНовыеГрафики) +
				" WHERE Код = " + ID.ToString(), cnn);
			da1.Fill(this.plds.ПланыНовыеГрафики);
			// FindByКод returns null when no row has this id; ID then throws, and LoadGraphCells
			// returns without loading.
			this.dataR = this.plds.ПланыНовыеГрафики.FindByКод(ID);

			// Loads the semesters and then the cells together with their hidden elements.
			if (loadChildren) {
				var da2 = new SqlDataAdapter(Global.GetSelectCommand(this.plds.ПланыГрафикиСеместры) +
					" WHERE КодГрафика = " + ID.ToString(), cnn);
				da2.Fill(this.plds.ПланыГрафикиСеместры);

				clsPlGraphCells.LoadGraphCells(plds, dataR);
			}
		}

		internal static bool Save(dsSOLBEFEN plds, ref string tname, bool delete, SqlConnection cnn = null,
			SqlTransaction tnn = null) {
            if (cnn == null) throw new System.Exception("Строка подключения не определена! Операции с базой не могут быть осуществлены.");
            if (cnn.State != ConnectionState.Open) cnn.Open();
            try
            {
                // Delete order is cells, then semesters, then schedules; the save order is the
                // reverse, so child rows never outlive or come before their parent.
                if (delete) Plan.clsPlGraphCells.Save(plds, ref tname, delete, cnn, tnn);
                if (delete) Global.Save(plds.ПланыГрафикиСеместры, ref tname, delete, cnn, tnn);
                Global.Save(plds.ПланыНовыеГрафики, ref tname, delete, cnn, tnn);
                if (!delete) Global.Save(plds.ПланыГрафикиСеместры, ref tname, delete, cnn, tnn);
                if (!delete) Plan.clsPlGraphCells.Save(plds, ref tname, delete, cnn, tnn);

            }
            catch (System.Exception)
            {
                throw;
            }

			return true;
		}  
	}
}
