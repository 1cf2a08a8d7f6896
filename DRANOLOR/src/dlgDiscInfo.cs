using System.Data;
using System.Data.SqlClient;
using System.Windows.Forms;
using SOLBEFEN;

namespace DRANOLOR
{
    /// <summary>
    /// Сведения о дисциплине справочника: в каких планах базы данных она используется.
    /// </summary>
    public class dlgDiscInfo : frmLog
    {
        public dlgDiscInfo(dsSOLBEFEN.ПланыДисциплиныRow disc, bool by_name)
            : base(LoadPlans(disc, by_name), "Использование дисциплины '" + (disc == null ? "" : disc.Дисциплина) + "'", true)
        {
        }

        /// <summary>
        /// Планы и строки планов, ссылающиеся на дисциплину по коду (и по наименованию, если by_name).
        /// </summary>
        public static DataTable LoadPlans(dsSOLBEFEN.ПланыДисциплиныRow disc, bool by_name)
        {
            DataTable dt = new DataTable();
            if (disc == null) return dt;
            SqlCommand cmd = new SqlCommand("SELECT Планы.УчебныйГод AS [Учебный год], Планы.ИмяФайла AS План, ПланыСтроки.ДисциплинаКод AS Индекс, ПланыСтроки.Дисциплина " +
                "FROM ПланыСтроки INNER JOIN Планы ON Планы.Код = ПланыСтроки.КодПлана WHERE ПланыСтроки.КодДисциплины = @code" +
                (by_name ? " OR ПланыСтроки.Дисциплина = @name" : "") + " ORDER BY Планы.УчебныйГод, Планы.ИмяФайла", Global.cnn);
            cmd.Parameters.AddWithValue("@code", disc.Код);
            cmd.Parameters.AddWithValue("@name", disc.IsNull("Дисциплина") ? "" : disc.Дисциплина);
            new SqlDataAdapter(cmd).Fill(dt);
            return dt;
        }
    }
}
