/*
 * Carries one log entry: plan id, type, comment and note. Its object id is read live from the
 * row's Код column while the row exists, is not deleted and has that column. Otherwise it uses the
 * id given at construction.
 */
using System.Data;

namespace SOLBEFEN
{
	public class clsLogData
	{
		public int planID;

		private int oId;

		private DataRow dr;

		public int type;

		public int objID
		{
			get
			{
				if (dr != null && dr.RowState != DataRowState.Deleted && dr.Table?.Columns["Код"] != null)
				{
					return (int)Global.GetValueIsDBNull(dr["Код"]);
				}
				return oId;
			}
		}

		public string comment = "";

		public string note = "";

		public clsLogData(int planID, int type, string comment = "", string note = "", int id_obj = 0, DataRow row = null)
		{
			this.planID = planID;
			oId = id_obj;
			this.type = type;
			this.comment = comment;
			this.note = note;
			dr = row;
		}
	}
}
