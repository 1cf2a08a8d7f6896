/*
 * Runs SQL queries and returns their rows as DataTables, using a connection string built from the
 * static Data settings. Data.nAuth picks the login form, so Data must be filled before the first
 * query.
 */
using System.Data;
using System.Data.SqlClient;
using System.Windows.Forms;

namespace PrepsAdding
{
    public class BaseConn
    {
        public static DataTable LoadTable(string query)
        {
            DataTable result = new DataTable();

            // Each call opens its own connection for the query and closes it after Fill.
            SqlConnection conn = new SqlConnection(ConnectionString());
            SqlDataAdapter sqlDA = new SqlDataAdapter(query, conn);

            conn.Open();
            sqlDA.Fill(result);
            conn.Close();
            return result;
        }

        public static string ConnectionString()
        {
            string server = Data.server;
            string dbase = Data.dataBase;
            // Mode 1 and any other value, including the default 0, use Windows integrated
            // security; mode 3 takes the login and password from Data.
            if (Data.nAuth == 1)
                return "Data Source=" + server + ";Initial Catalog=" + dbase + ";Integrated Security=True";
            if (Data.nAuth == 2)
                return "Server=" + server + ";Initial Catalog=" + dbase + ";Persist Security Info=True;User ID=app_user;Password=<password>";
            if (Data.nAuth == 3)
                return "Persist Security Info=False;User ID=" + Data.sUserLogin + ";Password=" + Data.sUserPassw + ";Initial Catalog=" + dbase + ";Server=" + server;

            return "Data Source=" + server + ";Initial Catalog=" + dbase + ";Integrated Security=True";
        }
    }
}
