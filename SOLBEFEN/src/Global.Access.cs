using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using System.Reflection;
using System.Security.Cryptography;
using System.Text;
using Microsoft.Win32;

namespace SOLBEFEN
{
    /// <summary>
    /// Члены, которые вызывают части 002 и 005: учебные годы, роли и доступ к планам, статус
    /// плана, пользователи, параметры запуска и реестра.
    /// </summary>
    public partial class Global
    {
        #region Состояние

        /// <summary>Режим работы с базой: 0 - без базы.</summary>
        public static int Online = 1;
        /// <summary>База не найдена при входе.</summary>
        public static bool noDBFound = false;
        /// <summary>Базу планов нужно обновить после перемещения планов.</summary>
        public static bool need_update_plbase = false;


        #endregion

        #region Учебный год

        /// <summary>Учебный год "2024-2025" со сдвигом shift от текущего (с сентября - новый год).</summary>
        public static string YearStringByNow(int shift)
        {
            int y = DateTime.Now.Month >= 9 ? DateTime.Now.Year : DateTime.Now.Year - 1;
            return (y + shift) + "-" + (y + shift + 1);
        }

        /// <summary>Текущий учебный год.</summary>
        public static string YearDefault
        {
            get { return YearStringByNow(0); }
        }

        /// <summary>Учебный год в виде "2024-2025": из "2024" или "2024-25" - полный.</summary>
        public static string YearCorrect(string year)
        {
            int y;
            string first = (year ?? "").Split('-', '/', ' ')[0].Trim();
            if (!int.TryParse(first, out y))
                return YearDefault;
            return y + "-" + (y + 1);
        }

        /// <summary>Учебный год, сдвинутый на shift лет.</summary>
        public static string YearCalc(string year, int shift)
        {
            int y;
            if (!int.TryParse(YearCorrect(year).Split('-')[0], out y))
                return year;
            return (y + shift) + "-" + (y + shift + 1);
        }

        #endregion

        #region Роли и доступ

        static List<string> userRoles;

        /// <summary>Роли текущего пользователя (из базы, один раз на пользователя).</summary>
        static List<string> UserRoles()
        {
            if (userRoles == null)
            {
                userRoles = new List<string>();
                if (UserId != 0 && ChkConnect())
                    using (var cmd = new SqlCommand("SELECT Роли.Имя FROM Роли INNER JOIN [Пользователи-Роли] ON Роли.Код = [Пользователи-Роли].КодРоли WHERE КодПользователя = @u", Open(null)))
                    {
                        cmd.Parameters.AddWithValue("@u", UserId);
                        using (var rd = cmd.ExecuteReader())
                            while (rd.Read())
                                userRoles.Add(rd.GetString(0));
                    }
            }
            return userRoles;
        }

        /// <summary>Есть ли у пользователя роль; obj, id - объект роли (не проверяются).</summary>
        public static bool ContainsRole(string role, int obj = 0, int id = 0)
        {
            return UserRoles().Contains(role);
        }

        /// <summary>Есть ли у пользователя хотя бы одна из ролей.</summary>
        public static bool ContainsRole(string[] roles)
        {
            return roles.Any(r => UserRoles().Contains(r));
        }

        /// <summary>Есть ли у пользователя роль для работы с планами.</summary>
        public static bool HasPlansRole()
        {
            return UserRoles().Any(r => r.Contains("Планы"));
        }

        static readonly string[] neededRoles = { "Администратор-Планы", "Администратор-РПД", "Администратор-Безопасность", "Администратор-Нагрузка", "Администратор-Сайт" };

        /// <summary>Добавляет в базу роли, которых в ней нет.</summary>
        public static void CheckNeededRoleInDB()
        {
            foreach (string r in neededRoles)
                using (var cmd = new SqlCommand("IF NOT EXISTS (SELECT * FROM Роли WHERE Имя = @n) INSERT INTO Роли (Имя) VALUES (@n)", Open(null)))
                {
                    cmd.Parameters.AddWithValue("@n", r);
                    cmd.ExecuteNonQuery();
                }
        }

        /// <summary>Есть ли в базе пользователь с ролью администратора безопасности.</summary>
        public static bool HasSecurityAdminInDB()
        {
            return Convert.ToInt32(ExecuteScalar("SELECT Count([Пользователи-Роли].Код) FROM Роли INNER JOIN [Пользователи-Роли] ON Роли.Код = [Пользователи-Роли].КодРоли WHERE Имя = 'Администратор-Безопасность'")) > 0;
        }

        /// <summary>Заполняет таблицу name набора ds запросом sql.</summary>
        static void FillTable(DataSet ds, string name, string sql, SqlConnection con, params SqlParameter[] ps)
        {
            var da = new SqlDataAdapter(sql, Open(con));
            da.SelectCommand.Parameters.AddRange(ps);
            ds.Tables[name].Clear();
            da.Fill(ds.Tables[name]);
        }

        /// <summary>Роли (таблица Роли набора dsRole).</summary>
        public static void LoadRoleDT(DataSet rds, string sql, SqlConnection con)
        {
            FillTable(rds, "Роли", sql, con);
        }

        /// <summary>Пользователи (таблица Пользователи набора dsRole).</summary>
        public static void LoadUsersDT(DataSet rds, string sql, SqlConnection con)
        {
            FillTable(rds, "Пользователи", sql, con);
        }

        /// <summary>Пользователи по запросу в новой таблице dsRole.ПользователиDataTable.</summary>
        public static dynamic LoadUsersDT(string sql)
        {
            Type t = AppDomain.CurrentDomain.GetAssemblies().Select(a => a.GetType("SOLBEFEN.dsRole+ПользователиDataTable")).FirstOrDefault(x => x != null);
            DataTable dt = t == null ? new DataTable("Пользователи") : (DataTable)Activator.CreateInstance(t);
            new SqlDataAdapter(sql, Open(null)).Fill(dt);
            return dt;
        }

        /// <summary>Роли, права и роли пользователя id (0 - текущего) в наборе dsRole; prog - программа ролей.</summary>
        public static void GetRoles(DataSet rds, int id = 0, string prog = "")
        {
            if (id == 0)
                id = UserId;
            FillTable(rds, "Роли", "SELECT * FROM Роли" + (prog != "" ? " WHERE Программа = @p" : ""), null, new SqlParameter("@p", prog));
            FillTable(rds, "РолиПрава", "SELECT * FROM РолиПрава", null);
            FillTable(rds, "_Пользователи_Роли", "SELECT * FROM [Пользователи-Роли] WHERE КодПользователя = @u", null, new SqlParameter("@u", id));
            FillTable(rds, "ПользователиДоступ", "SELECT ПользователиДоступ.* FROM ПользователиДоступ INNER JOIN [Пользователи-Роли] ON ПользователиДоступ.КодРолиПользователя = [Пользователи-Роли].Код WHERE КодПользователя = @u", null, new SqlParameter("@u", id));
        }

        /// <summary>
        /// Права пользователя на план: администратор планов - все; иначе права (РолиПрава.Наименование -
        /// имя поля clsFunctions) из ролей, объект которых - кафедра или факультет плана или не задан.
        /// </summary>
        public static clsFunctions AccessPlan(dsSOLBEFEN.ПланыRow plan, DataSet rds = null)
        {
            var f = new clsFunctions();
            if (ContainsRole("Администратор-Планы"))
            {
                f.SetValueToAll(true);
                return f;
            }
            if (rds == null || !rds.Tables.Contains("_Пользователи_Роли"))
                return f;
            var objs = new List<string> { "", "0" };
            if (plan != null)
            {
                objs.Add(plan["КодПрофКафедры"].ToString());
                objs.Add(plan["КодФакультета"].ToString());
            }
            foreach (DataRow ur in rds.Tables["_Пользователи_Роли"].Rows)
            {
                if (!objs.Contains(ur["КодОбъекта"].ToString()))
                    continue;
                foreach (DataRow acc in rds.Tables["ПользователиДоступ"].Select("КодРолиПользователя = " + ur["Код"]))
                {
                    DataRow right = rds.Tables["РолиПрава"].Rows.Find(acc["КодДоступа"]);
                    FieldInfo fi = right == null ? null : typeof(clsFunctions).GetField(right["Наименование"].ToString());
                    if (fi != null && fi.FieldType == typeof(bool) && Convert.ToBoolean(GetValueIsDBNull(acc["Значение"])))
                        fi.SetValue(f, true);
                }
            }
            return f;
        }

        /// <summary>Может ли пользователь добавить, изменить или удалить план; причина отказа - в message.</summary>
        public static bool ChkAccessPlan(dsSOLBEFEN.ПланыRow plan, DataRowState state, ref string message)
        {
            if (ContainsRole("Администратор-Планы"))
                return true;
            string act = state == DataRowState.Added ? "добавления" : state == DataRowState.Deleted ? "удаления" : "изменения";
            if (!HasPlansRole())
            {
                message = "Вы не обладаете необходимыми правами для " + act + " планов в базе данных.";
                return false;
            }
            if (state != DataRowState.Added && plan != null && (int)GetValueIsDBNull(plan["СтатусВНагрузке"]) > 0)
            {
                message = "План [" + plan["УчебныйГод"] + "] " + plan["ИмяФайла"] + " утвержден: " + act + " доступно администратору планов.";
                return false;
            }
            return true;
        }

        #endregion

        #region Статус плана

        /// <summary>Наименование статуса плана (СтатусВНагрузке).</summary>
        public static string GetPlanStatusName(int code)
        {
            switch (code)
            {
                case -7: return "Удален";
                case 0: return "Разрабатывается";
                case 1: return "Утвержден";
                case 2: return "Утвержден, передан в нагрузку";
                default: return "";
            }
        }

        /// <summary>
        /// Меняет статус плана; утвержденный план меняет только администратор (is_adm). save -
        /// записать в базу. Возвращает текст ошибки или "".
        /// </summary>
        public static string ChangeStatus(dsSOLBEFEN.ПланыRow row, object value, bool? is_adm, bool save)
        {
            int v = Convert.ToInt32(value);
            int cur = (int)GetValueIsDBNull(row["СтатусВНагрузке"]);
            if (cur > 0 && v != cur && is_adm != true && !ContainsRole("Администратор-Планы"))
                return "План [" + row["УчебныйГод"] + "] " + row["ИмяФайла"] + ": статус утвержденного плана меняет администратор планов";
            row.СтатусВНагрузке = v;
            if (save)
                using (var cmd = new SqlCommand("UPDATE Планы SET СтатусВНагрузке = @v WHERE Код = @id", Open(null)))
                {
                    cmd.Parameters.AddWithValue("@v", v);
                    cmd.Parameters.AddWithValue("@id", row.Код);
                    cmd.ExecuteNonQuery();
                }
            row.AcceptChanges();
            return "";
        }

        /// <summary>Статус плана рабочей области после проверки code (SpecCheck); ошибки - строками таблицы.</summary>
        public static DataTable ChangeStatus(clsWorkSpace ws, string code, object value, bool? is_adm, bool save = true)
        {
            DataTable res = ws.SpecCheck(code, Convert.ToInt32(value) > 0);
            if (res.Rows.Count == 0)
            {
                string err = ChangeStatus(ws.PRow, value, is_adm, save);
                if (err != "")
                    res.Rows.Add(ws.PRow.ИмяФайла, err);
            }
            return res;
        }

        /// <summary>Есть ли в базе план с таким именем файла в учебном году (кроме плана id); cntUtv - из них утвержденных.</summary>
        public static bool PlanExist(string name, string year, SqlConnection con, int id, ref int cntUtv)
        {
            using (var cmd = new SqlCommand("SELECT COUNT(Код), SUM(CASE WHEN СтатусВНагрузке > 0 THEN 1 ELSE 0 END) FROM Планы WHERE ИмяФайла = @n AND УчебныйГод = @y AND Код <> @id", Open(con)))
            {
                cmd.Parameters.AddWithValue("@n", name);
                cmd.Parameters.AddWithValue("@y", year);
                cmd.Parameters.AddWithValue("@id", id);
                using (var rd = cmd.ExecuteReader())
                {
                    rd.Read();
                    cntUtv = rd.IsDBNull(1) ? 0 : rd.GetInt32(1);
                    return rd.GetInt32(0) > 0;
                }
            }
        }

        public static bool PlanExist(string name, string year, SqlConnection con)
        {
            int cnt = 0;
            return PlanExist(name, year, con, 0, ref cnt);
        }

        /// <summary>Наименование запрета редактирования.</summary>
        public static string GetLockTypeName(LockType t)
        {
            switch (t)
            {
                case LockType.Block: return "Блоки и части плана";
                case LockType.Cmptse: return "Компетенции";
                case LockType.Control: return "Формы контроля";
                case LockType.Kaf: return "Кафедры";
                case LockType.PlanData: return "Данные плана";
                case LockType.Watching: return "Только просмотр";
                case LockType.ZetHour: return "Зачетные единицы и часы";
                default: return t.ToString();
            }
        }

        #endregion

        #region Синхронизация записей справочника с базой

        /// <summary>Выражение отбора записи по ключу: "[Код] = '5'".</summary>
        public static string GetExpression(DataTable dt, DataRow row)
        {
            return string.Join(" AND ", dt.PrimaryKey.Select(c => "[" + c.ColumnName + "] = '" + row[c.ColumnName, row.RowState == DataRowState.Deleted ? DataRowVersion.Original : DataRowVersion.Current].ToString().Replace("'", "''") + "'"));
        }

        /// <summary>Сортировка запроса справочника по ключу.</summary>
        public static string GetAddonSelect(DataTable dt)
        {
            return dt.PrimaryKey.Length == 0 ? "" : " ORDER BY " + string.Join(", ", dt.PrimaryKey.Select(c => "[" + c.ColumnName + "]"));
        }

        /// <summary>Состояние записи относительно базы; pdt, pdr - таблица и запись базы.</summary>
        public static DataStatus SyncRow(DataRow dr, ref DataTable pdt, ref DataRow pdr, SqlConnection con)
        {
            DataTable t = dr.Table;
            pdt = FillDT(GetSelectCommand(t) + " WHERE " + GetExpression(t, dr), con);
            pdr = pdt.Rows.Count > 0 ? pdt.Rows[0] : null;
            switch (dr.RowState)
            {
                case DataRowState.Deleted: return DataStatus.Deleted;
                case DataRowState.Added: return pdr == null ? DataStatus.Added : DataStatus.Modified;
                case DataRowState.Modified: return DataStatus.Modified;
                default: return pdr == null || !RowEqual(dr, pdr, false) ? DataStatus.Modified : DataStatus.Unchanged;
            }
        }

        public static DataStatus SyncRow(DataRow dr, SqlConnection con)
        {
            DataTable pdt = null;
            DataRow pdr = null;
            return SyncRow(dr, ref pdt, ref pdr, con);
        }

        #endregion

        #region Профстандарты (наборы)

        /// <summary>Профстандарты базы в новом наборе.</summary>
        public static dsSOLBEFEN ImportPSFromDB_Short()
        {
            var ds = NewPSSet();
            ImportPSFromDB_Short(ds);
            return ds;
        }

        /// <summary>Перечень профстандартов (группы и стандарты) из базы в набор ds.</summary>
        public static void ImportPSFromDB_Short(dsSOLBEFEN ds)
        {
            foreach (DataTable t in new DataTable[] { ds.псГруппы, ds.псСтандарты })
                UseHandbookLocal(t, FillDT(GetSelectCommand(t)), true);
        }

        /// <summary>Профстандарты локальной базы в новом наборе.</summary>
        public static dsSOLBEFEN ImportPSFromMDB(string file = "")
        {
            var ds = NewPSSet();
            UpdatePSFromMDB(ds, file, true);
            return ds;
        }

        /// <summary>Перечень профстандартов локальной базы в новом наборе.</summary>
        public static dsSOLBEFEN ImportPSFromMDB_Short(string file = "", int mode = 0)
        {
            var ds = NewPSSet();
            foreach (DataTable t in new DataTable[] { ds.псГруппы, ds.псСтандарты })
            {
                DataTable src = FillMDB(file, GetSelectCommand(t));
                if (src != null)
                    UseHandbookLocal(t, src, true);
            }
            return ds;
        }

        #endregion

        #region Прочее

        /// <summary>Папка установки программы.</summary>
        public static string GetInstallPath()
        {
            return GetMyLocation;
        }

        /// <summary>Сетевая папка общей установки (реестр); не задана - "".</summary>
        public static string GetNetPath()
        {
            return GetRegistryVolume("NetPath");
        }

        /// <summary>Параметры подключения для запуска программ комплекса: " -s сервер -d база".</summary>
        public static string GetDefUpVOParam()
        {
            return " -s \"" + servName + "\" -d \"" + dbName + "\"";
        }

        /// <summary>Фильтр диалога открытия планов; xml - и XML-планы; all - и все файлы.</summary>
        public static string GetPlExtFilter(bool xml, bool all)
        {
            return "Планы (*.plx)|*.plx" + (xml ? "|Планы XML (*.xml;*.osf;*.onf;*.zsf)|*.xml;*.osf;*.onf;*.zsf" : "") + (all ? "|Все файлы (*.*)|*.*" : "");
        }

        /// <summary>Запись в журнал изменений.</summary>
        public static void AddLog(clsLogData data)
        {
            SaveLogData(new List<clsLogData> { data });
        }

        const string regKey = @"Software\MM&IS Laboratory\Service";

        /// <summary>Значение параметра в реестре пользователя.</summary>
        public static void SetRegistryVolume(string name, string value)
        {
            using (RegistryKey k = Registry.CurrentUser.CreateSubKey(regKey))
                k.SetValue(name, value);
        }

        static string GetRegistryVolume(string name)
        {
            using (RegistryKey k = Registry.CurrentUser.OpenSubKey(regKey))
                return k?.GetValue(name)?.ToString() ?? "";
        }

        /// <summary>Номер организации-пользователя (реестр), если у нее есть треки обучения; иначе "".</summary>
        public static string HasTracks()
        {
            return GetRegistryVolume("NumberUniversity");
        }

        /// <summary>Код особой проверки плана организации (SpecCheck); нет - "".</summary>
        public static string SpecCheckCode()
        {
            string n = GetRegistryVolume("NumberUniversity");
            return n == "3116" ? n : "";
        }

        /// <summary>Брать названия кафедр из списка (реестр).</summary>
        public static bool NameFromList()
        {
            return GetRegistryVolume("NameFromList") == "True";
        }

        /// <summary>Показывать кафедры с факультетом (реестр).</summary>
        public static bool KafNameWithFaculty()
        {
            return GetRegistryVolume("KafNameWithFaculty") == "True";
        }

        /// <summary>Свертка строки для хранения паролей: MD5 байтов в кодировке 1251, прочитанный как текст в ней же,
        /// как пароли пишет загрузка преподавателей (PrepsAdding).</summary>
        public static string CryptWord(string s)
        {
            Encoding enc = Encoding.GetEncoding(1251);
            using (var md5 = MD5.Create())
                return enc.GetString(md5.ComputeHash(enc.GetBytes(s ?? "")));
        }

        /// <summary>Пароль учетной записи SQL по умолчанию для логина (MD5, шестнадцатеричная).</summary>
        public static string DefP(string login)
        {
            using (var md5 = MD5.Create())
                return string.Concat(md5.ComputeHash(Encoding.UTF8.GetBytes((login ?? "").ToLower())).Select(b => b.ToString("X2"))).Substring(0, 12);
        }

        /// <summary>SID текущего пользователя Windows; нет - "".</summary>
        public static string GetUserSid()
        {
            try
            {
                return System.Security.Principal.WindowsIdentity.GetCurrent().User?.Value ?? "";
            }
            catch
            {
                return "";
            }
        }

        #endregion
    }
}
