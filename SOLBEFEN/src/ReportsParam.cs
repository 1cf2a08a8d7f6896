/*
 * Holds report options as public fields: strings default to the literals shown, booleans to false,
 * ReportType to 0 and AutoSavePath to empty.
 */
namespace SOLBEFEN
{
	public class ReportsParam
	{
		public string NetForm_Org = "нет";

		public string POOPInfo = "не учитывается";

		public bool DetailHours;

		public string Check_Org = "нет";

		public bool OnlyWithPrep;

		public string Check_OrderLink = "нет";

		public string Check_ResultLink = "нет";

		public int ReportType;

		public bool SortByPrep;

		public string AutoSavePath = "";
	}
}
