/*
 * Loads the change-type rows for the Планы application and maps four category names to their Код
 * ids. The constructor fills dt_types from the database and adds a row for each category whose id
 * is 0. It saves only once, and only if something was added. The properties look up ids through
 * GetID, which returns 0 when the table is absent or the category has no row.
 */
using System.Data;
using System.Data.SqlClient;

namespace SOLBEFEN
{
	public class clsLogTypes
	{
		private dsLogs.Типы_ИзмененийDataTable dt_types;

		private string catPlan = "Планы";

		private string catUnits = "Дисциплины";

		private string catHours = "Часы";

		private string catCmpt = "Компетенции";

		public int Plan
		{
			get
			{
				return GetID(catPlan);
			}
		}

		public int Units
		{
			get
			{
				return GetID(catUnits);
			}
		}

		public int Hours
		{
			get
			{
				return GetID(catHours);
			}
		}

		public int Cmpt
		{
			get
			{
				return GetID(catCmpt);
			}
		}

		public clsLogTypes()
		{
			if (dt_types != null)
			{
				return;
			}
			using SqlConnection dbConnection = new SqlConnection(Global.ConnectionString());
			try
			{
				dbConnection.Open();
				SqlDataAdapter sqlDataAdapter = new SqlDataAdapter("Select * From [Типы_Изменений] where Приложение = 'Планы'", dbConnection);
				dt_types = new dsLogs.Типы_ИзмененийDataTable();
				sqlDataAdapter.Fill(dt_types);
				bool flag = false;
				if (Plan == 0)
				{
					AddRow(catPlan, "Операции с планом");
					flag = true;
				}
				if (Units == 0)
				{
					AddRow(catUnits, "Операции со строками");
					flag = true;
				}
				if (Hours == 0)
				{
					AddRow(catHours, "Операции с часами");
					flag = true;
				}
				if (Cmpt == 0)
				{
					AddRow(catCmpt, "Операции с компетенциями объектов");
					flag = true;
				}
				// The save runs only when a row was added, so it is skipped when all four
				// categories already exist.
				if (flag)
				{
					Global.Save(dt_types, dbConnection);
				}
			}
			catch
			{
			}
		}

		private int GetID(string category)
		{
			if (dt_types == null)
			{
				return 0;
			}
			// The category text is placed directly into a DataTable filter expression. If several
			// rows match, the first one's Код is used.
			DataRow[] array = dt_types.Select($"Категория = '{category}'");
			if (array.Length == 0)
			{
				return 0;
			}
			return (array[0] as dsLogs.Типы_ИзмененийRow).Код;
		}

		private void AddRow(string category, string name)
		{
			if (dt_types != null)
			{
				dsLogs.Типы_ИзмененийRow типы_ИзмененийRow = dt_types.NewТипы_ИзмененийRow();
				типы_ИзмененийRow.Приложение = "Планы";
				типы_ИзмененийRow.Категория = category;
				типы_ИзмененийRow.Название = name;
				типы_ИзмененийRow.Иконка = "Изменение";
				dt_types.AddТипы_ИзмененийRow(типы_ИзмененийRow);
			}
		}
	}
}
