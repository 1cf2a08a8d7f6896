/*
 * Wraps the database access used by the forms. ConnectionString builds a SQL Server connection
 * string from the shared Data settings. The LoadTable overloads open a fresh connection per call,
 * fill a DataTable using the command timeout from Data.timeOut, and close the connection.
 * PrepValidate and DisValidate are lookups built on LoadTable that treat blank input as valid and
 * otherwise require exactly one matching row. isInRole checks a role for the current Windows user
 * through three queries on one connection, appending each reason for refusal to the caller's
 * sPromt text instead of throwing.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Data;
using System.Data.SqlClient;
using System.DirectoryServices;
using System.Security.Principal;
using System.Windows.Forms;

namespace WindowsFormsApplication1
{
    public class NagrCompare
    {
        /// <summary>
        /// Looks up the role row, then the user row, then the user-role link, and stops with false
        /// and a message at the first step that does not find the expected row count. True needs
        /// all three steps plus a stored SID equal to the machine's. sPromt is only appended to, so
        /// a caller can collect messages from several checks.
        /// </summary>
        public bool isInRole(string sRole, int iObjectCode, ref string sPromt)
        {
            string sLogin = "";
            string sSecurityID = "";
            int nRoleID = 0;
            int nUserID = 0;
            SqlConnection connection = null;
            try
            {

                sLogin = System.Environment.UserName; // Пользователь windows        
                DirectoryEntry directoryEntry = new DirectoryEntry(string.Format("WinNT://{0},Computer", System.Environment.MachineName));
                // Takes the first child of the WinNT computer entry, reads its objectSID bytes and
                // keeps only the account-domain part of that SID; this is the value compared with,
                // and written to, the user's Sid column.
                string sMachineSID = new SecurityIdentifier((byte[])directoryEntry.Children.Cast<DirectoryEntry>().First().InvokeGet("objectSID"), 0).AccountDomainSid.ToString();

                string sql = "SELECT Код,Объект,Столбец FROM Роли WHERE Имя=@Role";
                connection = new SqlConnection(ConnectionString());
                SqlDataAdapter dataAdapter = new SqlDataAdapter(sql, connection);
                dataAdapter.SelectCommand.Parameters.AddWithValue("@Role", sRole ?? "");
                connection.Open();
                DataTable dt = new System.Data.DataTable();
                dataAdapter.Fill(dt);
                string sObject;
                string sColumn;
                // Zero rows and several rows with this name both fail, because the role's Код must
                // be unique before it can be used in the link query.
                if (dt.Rows.Count == 1)
                {
                    nRoleID = Convert.ToInt32(dt.Rows[0]["Код"]);
                    if (dt.Rows[0]["Объект"].ToString() != null && dt.Rows[0]["Объект"].ToString() != "")
                        sObject = dt.Rows[0]["Объект"].ToString();
                    if (dt.Rows[0]["Столбец"].ToString() != null && dt.Rows[0]["Столбец"].ToString() != "")
                        sColumn = dt.Rows[0]["Столбец"].ToString();
                }
                else
                {
                    sPromt = sPromt + "Нарушена структура справочника ролей: " + sRole + " встречается " + dt.Rows.Count.ToString() + " раз" + "\r\n";
                    return false;
                }
                // With a machine SID the user is found by login plus a domain that starts with the
                // current Windows domain name. Only when the SID string is empty does the query
                // match the Sid column instead. Both parameters are added in either case.
                if (sMachineSID.Length > 0)
                    sql = "SELECT * FROM Пользователи WHERE ISNULL(Удален,0)=0 AND Логин=@Login AND (Домен Like @Domain + '%')";
                else
                    sql = "SELECT * FROM Пользователи WHERE ISNULL(Удален,0)=0 AND Логин=@Login AND Sid=@Sid";
                SqlDataAdapter dataAdapterPersonal = new SqlDataAdapter(sql, connection);
                dataAdapterPersonal.SelectCommand.Parameters.AddWithValue("@Login", sLogin);
                dataAdapterPersonal.SelectCommand.Parameters.AddWithValue("@Domain", Environment.UserDomainName);
                dataAdapterPersonal.SelectCommand.Parameters.AddWithValue("@Sid", sMachineSID);
                DataTable dtPersonal = new System.Data.DataTable();
                dataAdapterPersonal.Fill(dtPersonal);
                if (dtPersonal.Rows.Count == 1)
                {
                    nUserID = Convert.ToInt32(dtPersonal.Rows[0]["ID"]);
                    sSecurityID = dtPersonal.Rows[0]["Sid"].ToString().TrimEnd();
                    // A blank stored Sid is filled on first use, so that later calls compare
                    // against this machine's SID.
                    if (sSecurityID == "")
                    {
                        SqlCommand updateCommand = new SqlCommand("UPDATE Пользователи SET Sid = @Sid WHERE ISNULL(Удален,0)=0 AND Логин=@Login"
                            + "    AND (Домен Like @Domain + '%')", connection);
                        // @Sid has source column "Sid", so Update takes its value from the
                        // modified row; that is why the row is changed before Update is called.
                        updateCommand.Parameters.Add("@Sid", SqlDbType.VarChar, 200, "Sid");
                        updateCommand.Parameters.AddWithValue("@Login", sLogin);
                        updateCommand.Parameters.AddWithValue("@Domain", Environment.UserDomainName);

                        dataAdapterPersonal.UpdateCommand = updateCommand;
                        dtPersonal.Rows[0]["Sid"] = sMachineSID;
                        // Setting sSecurityID here lets the final SID comparison pass in this same
                        // call.
                        sSecurityID = sMachineSID;
                        dataAdapterPersonal.Update(dtPersonal);
                    }
                }
                else
                {
                    // Zero rows and duplicate rows get different messages, but both end the check.
                    if (dtPersonal.Rows.Count == 0)
                        sPromt = sPromt + "Пользователь " + sLogin + " с SID=" + sMachineSID + " отсутствует в БД" + "\r\n";
                    else
                        sPromt = sPromt + "Нарушена структура роли " + sRole + " пользователя: " + sLogin + " с SID=" + sMachineSID + ", записей = " + dtPersonal.Rows.Count.ToString()+ "\r\n";
                    return false;
                }
                // Links are filtered by user and role, and by object only when iObjectCode is
                // positive; zero means any object.
                sql = "SELECT * FROM dbo.[Пользователи-Роли] WHERE КодПользователя=" + nUserID.ToString() +
                    " AND КодРоли=" + nRoleID.ToString() + (iObjectCode > 0 ? ("  AND КодОбъекта=" + iObjectCode.ToString()) : "");
                SqlDataAdapter dataAdapterPersonalRole = new SqlDataAdapter(sql, connection);
                DataTable dtPersonalRole = new System.Data.DataTable();
                dataAdapterPersonalRole.Fill(dtPersonalRole);
                // Example: a user linked to the role for objects 5 and 7 passes with iObjectCode 0
                // (2 rows, at least 1) and with 5 (1 row after the object filter). With 9 there
                // are 0 rows, and a negative code adds no filter yet matches neither branch, so
                // both are refused. Even with the link present, a stored SID that differs from the
                // machine's refuses the user.
                if ((dtPersonalRole.Rows.Count == 1 && iObjectCode > 0) || (dtPersonalRole.Rows.Count >= 1 && iObjectCode == 0))
                    if (sMachineSID == sSecurityID)
                        return true;
                sPromt = sPromt + "Пользователь " + sLogin + "  c SID=" + sMachineSID + " не обладает ролью " + sRole +
                    " в Объекте " + iObjectCode.ToString() + "\r\n";
                return false;
            }
            catch (Exception ef)
            {
                // Directory, SQL and conversion errors are reported in sPromt as a refusal rather
                // than rethrown.
                sPromt = sPromt + "При определении роли пользователя произошла ошибка " + ef.Message + "\r\n";
                return false;
            }
            finally
            {
                // The connection is null when the failure happened before it was created;
                // otherwise the single connection used by all three queries is released on every
                // return path.
                if (connection != null)
                    connection.Dispose();
            }
        }

        #region Подключение к БД

        // Корректность реквизитов преподавателя и кафедры 
        public static bool PrepValidate(string sKodKaf, string sKodPrep, string sYear)
        {
            try
            {
                // A missing teacher or department code counts as valid, so only fully filled pairs
                // are checked; a null year is sent as an empty string.
                if (sKodPrep == "" || sKodPrep == null || sKodKaf == "" || sKodKaf == null)
                {
                    return true;
                }
                string sql = "SELECT        Код FROM dbo.ПреподавателиКафедры WHERE(УчебныйГод = @Year) AND(КодПреподавателя = @KodPrep) AND(КодКафедры = @KodKaf)";
                // Valid only when exactly one record links the teacher to the department for that
                // year; zero rows or duplicates fail.
                if (LoadTable(sql,
                        new SqlParameter("@Year", sYear ?? ""),
                        new SqlParameter("@KodPrep", sKodPrep),
                        new SqlParameter("@KodKaf", sKodKaf)).Rows.Count == 1)
                    return true;
                else
                    return false;
            }
            catch (Exception ef)
            {
                // Query errors are shown to the user and counted as invalid.
                MessageBox.Show(ef.Message, "Ошибка", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error);
                return false;
            }
        }
        // Корректность код дисциплины (существует и не удалена)
        public static bool DisValidate(string sKodDis)
        {
            try
            {
                // A blank discipline code counts as valid.
                if (sKodDis == "" || sKodDis == null)
                {
                    return true;
                }
                string sql = "SELECT        Код FROM dbo.ПланыДисциплины WHERE(Код = @KodDis) AND (ISNULL(Удалена, 0) = '0')";
                // Requires exactly one row with this Код whose Удалена flag is null or 0.
                if (LoadTable(sql, new SqlParameter("@KodDis", sKodDis)).Rows.Count == 1)
                    return true;
                else
                    return false;
            }
            catch (Exception ef)
            {
                MessageBox.Show(ef.Message, "Ошибка", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error);
                return false;
            }
        }

    // Загрузка таблицы
        public static DataTable LoadTable(string query)
        {
            DataTable dt = new DataTable();
            SqlConnection connection = new SqlConnection(ConnectionString());
            SqlDataAdapter dataAdapter = new SqlDataAdapter(query, connection);
            connection.Open();
            // With Data.timeOut left at 0, SqlCommand waits without limit, and the same value is
            // used as the connection timeout in ConnectionString.
            dataAdapter.SelectCommand.CommandTimeout = Data.timeOut;
            dataAdapter.Fill(dt);
            connection.Close();
            return dt;
        }

        // Загрузка таблицы с параметрами запроса
        public static DataTable LoadTable(string query, params SqlParameter[] parameters)
        {
            DataTable dt = new DataTable();
            SqlConnection connection = new SqlConnection(ConnectionString());
            SqlDataAdapter dataAdapter = new SqlDataAdapter(query, connection);
            // A SqlParameter can belong to only one command's collection, so callers build new
            // parameters for each call, as the validators do.
            dataAdapter.SelectCommand.Parameters.AddRange(parameters);
            connection.Open();
            dataAdapter.SelectCommand.CommandTimeout = Data.timeOut;
            dataAdapter.Fill(dt);
            connection.Close();
            return dt;
        }

        // Строка подключения
        public static string ConnectionString()
        {
            string sServer = Data.server;
            string sDataBase = Data.dataBase;

            // Integrated Security uses the Windows account running the program.
            if (Data.nAuth == 1) //Windows authentification
            {
                return "Data Source=" + sServer + ";Initial Catalog=" + sDataBase + ";"
                 + "Integrated Security=True; Connection Timeout=" + Data.timeOut.ToString();
            }

            if (Data.nAuth == 2)  //SQL Server
            {
                // nAuth 2 logs in with a fixed SQL account built into this string.
                return "Server=" + sServer + ";Initial Catalog=" + sDataBase + ";"
                    + "Persist Security Info=True;Connection Timeout=" + Data.timeOut.ToString() + ";"
                    + "User ID =Plany;Password=<password>";
            }

            // The login and password come from -l and -p; Program chooses this mode only when both
            // flags are present.
            if (Data.nAuth == 3)  //Automatic with user info
            {
                return "Server=" + sServer + ";Initial Catalog=" + sDataBase + ";"
                    + "Persist Security Info=True;Connection Timeout=" + Data.timeOut.ToString() + ";"
                    + "User ID=" + Data.sUserLogin + ";Password=" + Data.sUserPassw;
            }

            // Any other nAuth value, including the default 0 when -a is absent, uses Windows
            // authentication.
            return "Data Source=" + sServer + ";Initial Catalog=" + sDataBase + ";"
                + "Integrated Security=True;" + "Connection Timeout=" + Data.timeOut.ToString();
        }

        #endregion
    }
}
