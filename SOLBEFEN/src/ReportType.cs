namespace SOLBEFEN
{
	/// <summary>
	/// тип отчета
	/// </summary>
	public enum ReportType
	{
		/// <summary>
		/// The numbers are explicit, so stored or passed values stay stable if members are
		/// reordered.
		/// </summary>
		Default = 0,
		OnlyKadr = 1,
		OnlyNRuk = 2,
		OnlyPract = 3,
		OnlyMTOD = 4,
	}
}
