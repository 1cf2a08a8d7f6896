namespace DRANOLOR
{
	public class FilterParam
	{
		/// <summary>
		/// String filters start as empty strings, not null.
		/// </summary>
		public string year = "";
		public string edu_level = "";
		public string edu_form = "";
		public string podr = "";
		public string facult = "";
		public string kaf = "";
		public string status = "";
		/// <summary>
		/// The remaining fields default to zero or false until set.
		/// </summary>
		public int indiv;
		public bool dist;
		public bool without_cont_pl;
		public bool without_cont_dek;
		public bool update;
	};
}
