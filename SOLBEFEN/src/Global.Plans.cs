/*
 * Static helpers on the Global partial class that work with plans in the SQL Server database
 * through SqlCommand on connections from Open, and with a local Access .mdb file through OleDb.
 * Plan rows are stamped with user, computer and time, and before a save WasEditedOther compares
 * the stored change time with the loaded one. AsCopy and AsDelete rewrite the plan tables of the
 * in-memory dataset so that a later save inserts or removes the whole plan. Change-log entries are
 * inserted one by one, and tables whose names start with "пс" are filled from the database or the
 * local file, either merged through UseHandbookLocal or limited to rows RowContains reports
 * missing.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.OleDb;
using System.Data.SqlClient;
using System.IO;
using System.Linq;

namespace SOLBEFEN
{
    /// <summary>
    /// Работа с планами в базе: пользователи и роли, изменение другими, удаление, копия, журнал
    /// изменений, справочники, профстандарты из базы и из локальной базы (.mdb).
    /// </summary>
    public partial class Global
    {
        #region Пользователь

        /// <summary>Записывает в план пользователя, компьютер и (setDate) время изменения; onlyEmpty - только в пустые поля.</summary>
        public static void SetUserInfo(dsSOLBEFEN.ПланыRow r, bool onlyEmpty, bool setDate)
        {
            // Fields of a deleted row cannot be read or written, so such rows are skipped.
            if (r == null || r.RowState == DataRowState.Deleted)
                return;
            // An empty userName falls back to the Windows account name.
            string user = userName != "" ? userName : Environment.UserName;
            if (!onlyEmpty || r.IsИмяПользователяNull())
                r.ИмяПользователя = user;
            if (!onlyEmpty || r.IsИмяКомпьютераNull())
                r.ИмяКомпьютера = Environment.MachineName;
            // A UserId of 0 means no known user, so the number field is left as it is.
            if (UserId != 0 && (!onlyEmpty || r.IsНомерПользователяNull()))
                r.НомерПользователя = UserId;
            // setDate does not depend on onlyEmpty: when requested, the time is always overwritten
            // with local time.
            if (setDate)
                r.ДатаИзмФайла = DateTime.Now;
        }

        /// <summary>Есть ли у пользователя роли в базе; admin - есть роль администратора.</summary>
        public static bool ChkRole(ref string message, ref bool admin)
        {
            // Without a user number there is nothing to look up, and admin is left untouched.
            if (UserId == 0)
            {
                message = "Пользователь не определен";
                return false;
            }
            using (var cmd = new SqlCommand("SELECT Роли.Имя FROM Роли INNER JOIN [Пользователи-Роли] ON Роли.Код = [Пользователи-Роли].КодРоли WHERE КодПользователя = @u", Open(null)))
            {
                cmd.Parameters.AddWithValue("@u", UserId);
                var roles = new List<string>();
                using (var rd = cmd.ExecuteReader())
                    while (rd.Read())
                        roles.Add(rd.GetString(0));
                // Any role whose name merely contains the administrator word sets admin.
                admin = roles.Any(x => x.Contains("Администратор"));
                if (roles.Count == 0)
                    message = "У пользователя нет ролей";
                return roles.Count > 0;
            }
        }

        /// <summary>Есть ли в базе пользователь, записавший план; status - его код.</summary>
        public static bool ChkContainsInDB(dsSOLBEFEN.ПланыRow r, out string username, out int status)
        {
            // A null row or a null user name queries with an empty login.
            username = r == null || r.IsИмяПользователяNull() ? "" : r.ИмяПользователя;
            status = 0;
            using (var cmd = new SqlCommand("SELECT ID FROM НагрузкаЛогин WHERE Логин = @l", Open(null)))
            {
                cmd.Parameters.AddWithValue("@l", username);
                object id = cmd.ExecuteScalar();
                // No matching login gives false with status 0; otherwise status is the ID from the
                // first result row.
                if (id == null || id == DBNull.Value)
                    return false;
                status = Convert.ToInt32(id);
                return true;
            }
        }

        /// <summary>
        /// Изменен ли план в базе другим после загрузки (время изменения в базе позже загруженного);
        /// message - кем.
        /// </summary>
        public static SaveStatus WasEditedOther(dsSOLBEFEN.ПланыRow r, ref string message, bool ignoreSelf)
        {
            // Missing rows, new rows not yet in the base and the absence of a connection all count
            // as not edited by others.
            if (r == null || r.RowState == DataRowState.Added || !ChkConnect())
                return SaveStatus.OK;
            // The Original version keeps the time as loaded, before local edits such as
            // SetUserInfo with setDate; a row without it, for example right after AcceptChanges,
            // uses Current.
            DataRowVersion v = r.HasVersion(DataRowVersion.Original) ? DataRowVersion.Original : DataRowVersion.Current;
            using (var cmd = new SqlCommand("SELECT ДатаИзмФайла, ИмяПользователя FROM Планы WHERE Код = @id", Open(null)))
            {
                cmd.Parameters.AddWithValue("@id", r.Код);
                using (var rd = cmd.ExecuteReader())
                {
                    if (!rd.Read())
                        return SaveStatus.OK;
                    object dbDate = rd[0], loaded = r["ДатаИзмФайла", v];
                    string who = rd[1].ToString();
                    // Example: loaded 10:00 and stored 10:05 goes on to the checks below, while
                    // stored 10:00 returns OK. A null stored time is OK, but a null loaded time
                    // against a stored one counts as newer.
                    if (dbDate == DBNull.Value || (loaded != DBNull.Value && (DateTime)dbDate <= (DateTime)loaded))
                        return SaveStatus.OK;
                    // Only userName is compared here, not the Environment.UserName fallback that
                    // SetUserInfo may have written.
                    if (ignoreSelf && who == userName)
                        return SaveStatus.OK;
                    message = "План изменен пользователем " + who + " " + dbDate;
                    return SaveStatus.Editing;
                }
            }
        }

        #endregion

        #region План в базе

        /// <summary>Удаляет план из базы.</summary>
        public static bool DeleteFromDB(dsSOLBEFEN.ПланыRow r, ref string message)
        {
            // Any exception from opening or deleting is turned into false with its text in
            // message.
            try
            {
                using (var cmd = new SqlCommand("DELETE FROM Планы WHERE Код = @id", Open(null)))
                {
                    cmd.Parameters.AddWithValue("@id", r.Код);
                    cmd.ExecuteNonQuery();
                }
                return true;
            }
            catch (Exception ex)
            {
                message = ex.Message;
                return false;
            }
        }

        /// <summary>
        /// Делает данные плана копией: записи таблиц плана получают новые коды меньше min_id (и
        /// меньше уже занятых) и становятся новыми, так что запись создаст новый план.
        /// </summary>
        public static void AsCopy(dsSOLBEFEN ds, int min_id)
        {
            foreach (DataTable t in PlanOwnTables(ds))
            {
                // Only a single integer primary key is renumbered; rows of other tables keep their
                // keys but still become Added.
                DataColumn key = t.PrimaryKey.Length == 1 && t.PrimaryKey[0].DataType == typeof(int) ? t.PrimaryKey[0] : null;
                // Example: with min_id 0 and MinID giving 10, next is Math.Min(0, 11) - 1 = -1, so
                // the rows get -1, -2 and so on.
                int next = Math.Min(min_id, MinID(ds, t.TableName, key == null ? t.Columns[0].ColumnName : key.ColumnName) + 1) - 1;
                // Select returns an array snapshot, so changing keys and row states inside the
                // loop does not disturb the enumeration.
                foreach (DataRow r in t.Select())
                {
                    if (key != null)
                    {
                        // the schema's relations hold no constraints, so the rows that refer to the code follow it here
                        foreach (DataRelation rel in t.ChildRelations)
                            if (rel.ParentColumns[0] == key)
                                foreach (DataRow c in r.GetChildRows(rel))
                                    c[rel.ChildColumns[0]] = next;
                        // The children are updated before this line because GetChildRows finds
                        // them by the old key value; the postfix decrement hands the next row a
                        // smaller code.
                        r[key] = next--;
                    }
                    // SetAdded works only on unchanged rows, so the row is accepted first; the
                    // save then inserts every row as new.
                    r.AcceptChanges();
                    r.SetAdded();
                }
            }
        }

        /// <summary>Помечает все записи таблиц плана удаленными (запись удалит план).</summary>
        public static void AsDelete(dsSOLBEFEN ds)
        {
            // Tables are visited in reverse of PlanOwnTables' order, and each table's snapshot
            // from Select is marked row by row.
            foreach (DataTable t in Enumerable.Reverse(PlanOwnTables(ds)))
                foreach (DataRow r in t.Select())
                {
                    // Accepting first makes Delete mark the row Deleted; on an Added row Delete
                    // would drop it from the table, and the save would then issue no delete.
                    r.AcceptChanges();
                    r.Delete();
                }
        }

        /// <summary>Записи справочника, которых нет в базе, заменяются записями базы с тем же названием, иначе удаляются.</summary>
        public static void HideCorrectionHBRow(DataRow row, bool replace, SqlConnection con)
        {
            // Only rows added locally can be missing from the base; loaded rows are left alone.
            if (row.RowState != DataRowState.Added)
                return;
            DataTable t = row.Table;
            string nameCol = t.Columns.Contains("Название") ? "Название" : t.Columns.Contains("Наименование") ? "Наименование" : null;
            // Tables without a name column or with a compound key are not matched.
            if (nameCol == null || t.PrimaryKey.Length != 1)
                return;
            using (var cmd = new SqlCommand("SELECT " + GetSelectCommand(t, true) + " FROM [" + t.TableName + "] WHERE [" + nameCol + "] = @n", Open(con)))
            {
                cmd.Parameters.AddWithValue("@n", row[nameCol]);
                var db = new DataTable();
                new SqlDataAdapter(cmd).Fill(db);
                // The query still runs when replace is false, but the row then stays unchanged, as
                // it does when no base row has that name.
                if (db.Rows.Count == 0 || !replace)
                    return;
                // The first base row with the name is used, and the local table is searched for a
                // row with its key.
                DataRow found = t.Rows.Find(db.Rows[0][t.PrimaryKey[0].ColumnName]);
                if (found == null)
                {
                    // Only non-computed columns present in the result are copied; AcceptChanges
                    // leaves the row Unchanged, so a save does not insert it again.
                    found = t.NewRow();
                    foreach (DataColumn c in t.Columns)
                        if (c.Expression == "" && db.Columns.Contains(c.ColumnName))
                            found[c] = db.Rows[0][c.ColumnName];
                    t.Rows.Add(found);
                    found.AcceptChanges();
                }
                var ch = new List<classes.clsChangedRows>();
                // References to the added row are redirected to the base row; the list of changed
                // rows is not used afterwards.
                ReplacedLink(row, found, ref ch);
                // The row is in the Added state, so Delete removes it from the table entirely.
                row.Delete();
            }
        }

        /// <summary>HideCorrectionHBRow для всех новых записей таблицы.</summary>
        public static void HideCorrectionHBDT(DataTable t, bool replace, SqlConnection con)
        {
            // The Added filter returns a snapshot, so deleting rows inside HideCorrectionHBRow
            // does not break the loop.
            foreach (DataRow r in t.Select("", "", DataViewRowState.Added))
                HideCorrectionHBRow(r, replace, con);
        }

        /// <summary>Есть ли в базе обучающиеся в группах учебного года.</summary>
        public static bool HasStudInYear(string year)
        {
            if (!ChkConnect())
                return false;
            using (var cmd = new SqlCommand("SELECT COUNT(Все_Студенты.Код) FROM Все_Студенты INNER JOIN Все_Группы ON Все_Студенты.Код_Группы = Все_Группы.Код WHERE Все_Группы.УчебныйГод = @y AND Статус = 1", Open(null)))
            {
                cmd.Parameters.AddWithValue("@y", year);
                // Only students with Статус 1 are counted; COUNT always returns one value, so
                // ExecuteScalar is not null here.
                return Convert.ToInt32(cmd.ExecuteScalar()) > 0;
            }
        }

        #endregion

        #region Журнал изменений

        /// <summary>Записи журнала о сохранении плана (replaced - план заменен).</summary>
        public static List<clsLogData> GetLogData(clsWorkSpace ws, bool replaced = false)
        {
            var res = new List<clsLogData>();
            // A workspace without a plan row produces an empty list.
            if (ws.PRow == null)
                return res;
            // The plan code serves both as the plan and as the object of the entry.
            res.Add(new clsLogData(ws.PRow.Код, LogTypes.Plan, replaced ? "Восстановление плана" : "Сохранение плана",
                ws.PRow.IsИмяФайлаNull() ? "" : ws.PRow.ИмяФайла, ws.PRow.Код, ws.PRow));
            return res;
        }

        /// <summary>Записывает журнал изменений в таблицу Журнал_Изменений.</summary>
        public static void SaveLogData(List<clsLogData> data, SqlTransaction tran = null)
        {
            // Each entry gets its own command; given a transaction, its connection is used so the
            // inserts commit or roll back with it, and GETDATE stamps server time.
            foreach (clsLogData d in data)
                using (var cmd = new SqlCommand("INSERT INTO Журнал_Изменений (КодТипа, КодПлана, КодОбъекта, Комментарий, Примечание, КодПользователя, Дата) VALUES (@t, @p, @o, @c, @n, @u, GETDATE())",
                    tran != null ? tran.Connection : Open(null), tran))
                {
                    cmd.Parameters.AddWithValue("@t", d.type);
                    cmd.Parameters.AddWithValue("@p", d.planID);
                    cmd.Parameters.AddWithValue("@o", d.objID);
                    cmd.Parameters.AddWithValue("@c", d.comment ?? "");
                    cmd.Parameters.AddWithValue("@n", d.note ?? "");
                    cmd.Parameters.AddWithValue("@u", UserId);
                    cmd.ExecuteNonQuery();
                }
        }

        #endregion

        #region Профстандарты и локальная база

        static IEnumerable<DataTable> PSTables(dsSOLBEFEN ds)
        {
            // ToList materializes the matching tables once for the callers.
            return ds.Tables.Cast<DataTable>().Where(t => t.TableName.StartsWith("пс")).ToList();
        }

        /// <summary>Новый набор для выбора профстандартов: таблицы пс* с колонкой отметки sel (false).</summary>
        static dsSOLBEFEN NewPSSet()
        {
            var ds = new dsSOLBEFEN();
            // Constraints are off so the "пс" tables can be filled without rows of their related
            // tables.
            ds.EnforceConstraints = false;
            foreach (DataTable t in PSTables(ds))
                t.Columns.Add(new DataColumn("sel", typeof(bool)) { DefaultValue = false });
            return ds;
        }

        /// <summary>Профстандарты (таблицы пс*) из базы.</summary>
        public static void ImportPSFromDB(dsSOLBEFEN ds)
        {
            foreach (DataTable t in PSTables(ds))
                UseHandbookLocal(t, FillDT(GetSelectCommand(t)), true);
        }

        /// <summary>Профстандарты базы в новом наборе.</summary>
        public static dsSOLBEFEN ImportPSFromDB()
        {
            var ds = NewPSSet();
            ImportPSFromDB(ds);
            return ds;
        }

        public static void ImportPSFromDB(clsWorkSpace ws)
        {
            ImportPSFromDB(ws.plds);
        }

        /// <summary>Профстандарты из базы, которых еще нет в плане.</summary>
        public static void ImportPSFromDB_Diff(dsSOLBEFEN ds)
        {
            foreach (DataTable t in PSTables(ds))
                foreach (DataRow r in FillDT(GetSelectCommand(t)).Rows)
                    if (!RowContains(r, t))
                        t.ImportRow(r);
        }

        /// <summary>Таблица локальной базы (.mdb); нет файла - null.</summary>
        static DataTable FillMDB(string file, string sql)
        {
            // An empty name means CompetenceTbl.mdb in the parent of the program's folder.
            if (string.IsNullOrEmpty(file))
                file = Path.Combine(GetMyLocation, "..", "CompetenceTbl.mdb");
            // A missing file returns null, and the callers stop importing.
            if (!File.Exists(file))
                return null;
            var dt = new DataTable();
            // The Jet 4.0 provider reads the file, and the adapter opens and closes the connection
            // itself.
            using (var cn = new OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source='" + file + "'"))
                new OleDbDataAdapter(sql, cn).Fill(dt);
            return dt;
        }

        /// <summary>Профстандарты из локальной базы file, которых еще нет в плане.</summary>
        public static void ImportPSFromMDB_Diff(dsSOLBEFEN ds, string file = "", int mode = 0)
        {
            foreach (DataTable t in PSTables(ds))
            {
                DataTable src = FillMDB(file, GetSelectCommand(t));
                // The file is the same for every table, so a missing file stops the import at the
                // first table.
                if (src == null)
                    return;
                foreach (DataRow r in src.Rows)
                    if (!RowContains(r, t))
                        t.ImportRow(r);
            }
        }

        public static void ImportPSFromMDB_Diff(dsSOLBEFEN ds, int mode)
        {
            ImportPSFromMDB_Diff(ds, "", mode);
        }

        /// <summary>Профстандарты из локальной базы file; all - с заменой имеющихся.</summary>
        public static void UpdatePSFromMDB(dsSOLBEFEN ds, string file, bool all)
        {
            foreach (DataTable t in PSTables(ds))
            {
                DataTable src = FillMDB(file, GetSelectCommand(t));
                if (src == null)
                    return;
                // all true passes false as the third argument, the reverse of the flag
                // ImportPSFromDB passes.
                UseHandbookLocal(t, src, !all);
            }
        }

        /// <summary>Код ООП направления в локальной базе (госМетрики); нет базы или записи - 0.</summary>
        public static int GetOOPIDFromMDB(string code, int level, float gos, int prog, bool mil)
        {
            // The code's single quotes are doubled because it is placed inside the SQL literal.
            DataTable dt = FillMDB("", "SELECT КодГОС FROM госМетрики WHERE ТипГОС = " + GetTypeGOS_LDB(level, gos, prog, mil)
                + " AND Шифр = '" + (code ?? "").Replace("'", "''") + "'");
            // A missing file and a missing row both give 0; otherwise the first КодГОС found is
            // returned.
            return dt == null || dt.Rows.Count == 0 ? 0 : Convert.ToInt32(dt.Rows[0][0]);
        }

        #endregion
    }

    /// <summary>Расширения строк.</summary>
    public static class GlobalExtensions
    {
        public static string STrim(this string s)
        {
            // The extension only forwards to Global.STrim, so both spellings behave the same.
            return Global.STrim(s);
        }
    }
}
