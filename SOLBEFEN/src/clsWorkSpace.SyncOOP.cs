/*
 * Reconciles the plan's working dataset `plds` with reference tables and tidies its hour rows. For
 * work kinds, ООП rows and ВидыДеятельности rows, a fresh reference table is loaded or passed in.
 * Each local row is matched to a reference row by content. Matched pairs go to
 * `Global.ReplacedLink`; unmatched rows are imported, sometimes with a new negative code. The
 * result is then copied back into `plds`. Other methods prune `ПланыНовыеЧасы` and `Заезды`
 * against the plan's form of study, session counts and course counts, and report duplicate hour
 * rows. The methods share `plds`, `PRow`, `offline` and `Global.cnn`. Negative codes are picked
 * below the smallest code in both the database and the local table.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Data;
using System.Data.OleDb;
using System.Data.SqlClient;
using System.Windows.Forms;

namespace SOLBEFEN
{
    public partial class clsWorkSpace : IDisposable
    {
        /// <summary>
        /// Does nothing offline. Builds a filter like "Код NOT IN (1, 2)" from the reference codes,
        /// so only local rows whose code is missing from the reference are checked. Each such row
        /// is compared with every reference row on the columns from `Global.GetListColForCheck`,
        /// with spaces removed. The first full match is handed to `Global.ReplacedLink`; an
        /// unmatched row is imported into `dt_VZ`. Later local rows can therefore match rows
        /// imported earlier. `dt_VZ` finally replaces the local table.
        /// </summary>
        private void CorrectionVZ()
        {
            if (offline) return;
            dsSOLBEFEN.СправочникВидыРаботDataTable dt_VZ = new dsSOLBEFEN.СправочникВидыРаботDataTable();
            Plan.clsWorkVid.LoadWorkVid(dt_VZ);
            string filter = "";
            foreach (dsSOLBEFEN.СправочникВидыРаботRow r in dt_VZ) filter += (filter == "" ? "" : ", ") + r.Код;
            // With an empty reference list the filter stays empty, and `Select("")` returns every
            // local row.
            if (filter != "") filter = "Код NOT IN (" + filter + ")";
            DataRow[] mrow = plds.СправочникВидыРабот.Select(filter);
            bool eq = true;
            foreach (dsSOLBEFEN.СправочникВидыРаботRow r in mrow)
            {
                foreach (dsSOLBEFEN.СправочникВидыРаботRow r2 in dt_VZ)
                {
                    // `eq` is reset for each reference row, so after the inner loop it tells
                    // whether the last comparison (or the break) was a match.
                    eq = true;
                    foreach (string col in Global.GetListColForCheck(dt_VZ, true))
                    {
                        if (r[col].ToString().Replace(" ", "") != r2[col].ToString().Replace(" ", ""))
                        {
                            eq = false;
                            break;
                        }
                    }
                    if (eq)
                    {
                        Global.ReplacedLink(r, r2);
                        break;
                    }
                }
                if (!eq) dt_VZ.ImportRow(r);
            }
            ReplaceDT(plds.СправочникВидыРабот, dt_VZ);
        }
        /// <summary>
        /// Clears the target first so it ends up holding only the source's rows. Skips deleted
        /// source rows and any row `Global.RowContains` reports as already present, so duplicates
        /// in the source are not imported twice.
        /// </summary>
        private void ReplaceDT(DataTable target_dt, DataTable source_dt)
        {
            target_dt.Clear();
            foreach (DataRow r in source_dt.Rows)
                if (r.RowState != DataRowState.Deleted && !Global.RowContains(r, target_dt, false))
                    target_dt.ImportRow(r);
        }
        
        /// <summary>
        /// Does nothing without a plan row. The steps run in order: distance-form session clean-up,
        /// zero-session clean-up, then capping of hour types 2, 4 and 5 against type 1. The capping
        /// step therefore only sees rows that survived the first two steps.
        /// </summary>
        private void CorrectionHours()
        {
            if (PRow == null) return;
            DataRow[] mrow = null;

            // Correct semesters for distance education
            if (PRow.КодФормыОбучения == 2 && PRow.ЧислоСессий > 0)
            {
                // For form 2 with sessions, only semesters 0 and 1 are kept. Rows are deleted from
                // the end of the selection array, which holds its own copy of the row references.
                mrow = plds.ПланыНовыеЧасы.Select("Семестр > 1");
                for (int i = mrow.Length - 1; i >= 0; i--) mrow[i].Delete();

                // Collapsing runs only when some row carries both a session and a semester.
                if (plds.ПланыНовыеЧасы.Select("Сессия > 0 AND Семестр > 0").Length != 0)
                {
                    // The sort keeps rows of the same object, course, session and work kind
                    // together, with the lowest semester first. That row becomes the keeper.
                    mrow = plds.ПланыНовыеЧасы.Select("Сессия > 0 AND КодТипаЧасов = 1", "КодОбъекта ASC, Курс ASC, Сессия ASC, Семестр ASC, КодВидаРаботы ASC");
                    int objCode = 0, course = 0, session = 0, vzCode = 0;
                    foreach (dsSOLBEFEN.ПланыНовыеЧасыRow r in mrow)
                    {
                        if (r.RowState != DataRowState.Deleted && r.RowState != DataRowState.Detached)
                        {
                            // First row of a new group: its semester is set to 0. Example: for
                            // object 5, course 1, session 2, rows with semester 0 and 1 keep the
                            // first one as semester 0. The second is marked for deletion.
                            if (objCode != r.КодОбъекта || course != r.Курс ||
                                session != r.Сессия || vzCode != r.КодВидаРаботы)
                            {
                                objCode = r.КодОбъекта;
                                course = r.Курс;
                                session = r.Сессия;
                                vzCode = r.КодВидаРаботы;
                                r.Семестр = 0;
                            }
                            else r.Количество = ushort.MaxValue; // Simple delete. Because it's duplicate
                        }
                    }
                    // Rows carrying the marker value set above are deleted after the loop, so the
                    // sorted array is not disturbed while it is walked.
                    mrow = plds.ПланыНовыеЧасы.Select("Количество = " + ushort.MaxValue);
                    for (int i = mrow.Length - 1; i >= 0; i--) mrow[i].Delete();
                }
            }

            // Correct semesters for 0 count of sessions
            if (PRow.ЧислоСессий == 0)
            {
                // With no sessions, session rows are removed, along with semesters past
                // `СеместровНаКурсе`. Example: with 2 per course, rows with semester 3 or more go.
                mrow = plds.ПланыНовыеЧасы.Select("Сессия > 0");
                for (int i = mrow.Length - 1; i >= 0; i--) mrow[i].Delete();

                mrow = plds.ПланыНовыеЧасы.Select("Семестр > " + PRow.СеместровНаКурсе);
                for (int i = mrow.Length - 1; i >= 0; i--) mrow[i].Delete();
            }

            // Deletions are collected and done after the loop. A row is dropped if its own amount
            // is null or 0. It is also dropped if no type-1 row shares its object, work kind,
            // course, semester and session, or if such a type-1 row has a null or 0 amount.
            // Otherwise its amount is lowered to the type-1 amount when larger. Example: type 1
            // has 36 and type 2 has 40, so type 2 becomes 36.
            List<dsSOLBEFEN.ПланыНовыеЧасыRow> todel = new List<dsSOLBEFEN.ПланыНовыеЧасыRow>();
            foreach (dsSOLBEFEN.ПланыНовыеЧасыRow r in plds.ПланыНовыеЧасы.Select("КодТипаЧасов IN (2, 4, 5)"))
            {
                if (r.IsКоличествоNull() || r.Количество == 0)
                {
                    todel.Add(r);
                    continue;
                }

                // Null course, semester and session count as 0 on both sides, so a row with a null
                // semester matches a type-1 row with semester 0.
                mrow = plds.ПланыНовыеЧасы.Select("КодТипаЧасов = 1 AND КодОбъекта = " + r.КодОбъекта + " AND КодВидаРаботы = " + r.КодВидаРаботы + " AND ISNULL(Курс, 0) = " + (!r.IsКурсNull() ? r.Курс : 0) + " AND ISNULL(Семестр, 0) = " + (!r.IsСеместрNull() ? r.Семестр : 0) + " AND ISNULL(Сессия, 0) = " + (!r.IsСессияNull() ? r.Сессия : 0));
                if (mrow.Length == 0)
                {
                    todel.Add(r);
                    continue;
                }

                foreach (dsSOLBEFEN.ПланыНовыеЧасыRow aud in mrow)
                {
                    if (aud.IsКоличествоNull() || aud.Количество == 0)
                    {
                        todel.Add(r);
                        break;
                    }
                    else if (aud.Количество < r.Количество) r.Количество = aud.Количество;
                }
            }
            for (int i = todel.Count - 1; i >= 0; i--) todel[i].Delete();
        }

        /// <summary>
        /// Reports rows of `ПланыНовыеЧасы` that equal a row with a non-zero amount in every column
        /// except `Код` and `Количество`, compared as strings. Each duplicate becomes a `TrashRow`
        /// with a readable path: discipline, work-kind abbreviation, course with session or
        /// semester, and both amounts. The rows are deleted only when `with_delete` is true. The
        /// list is returned either way.
        /// </summary>
        public TrashRow[] DataCleaning(bool with_delete = false)
        {
            List<TrashRow> trash_rows = new List<TrashRow>();
            DataRow[] nonzeroRows = plds.ПланыНовыеЧасы.Select("Количество <> 0");
            for(int i = 0; i < nonzeroRows.Length; i++)
            {
                dsSOLBEFEN.ПланыНовыеЧасыRow keptRow = (dsSOLBEFEN.ПланыНовыеЧасыRow)nonzeroRows[i];
                // A row already reported as a duplicate is not used as a keeper. In a group A, B,
                // C, A is kept and B and C are reported once each.
                if (trash_rows.Any(it => it.Row == keptRow)) continue;
                plds.ПланыНовыеЧасы.ToList().Where(it =>
                {
                    // A row never counts as a duplicate of itself; rows are told apart by `Код`.
                    if (it.Код == keptRow.Код) return false;
                    foreach (DataColumn c in plds.ПланыНовыеЧасы.Columns)
                    {
                        if (c.ColumnName == plds.ПланыНовыеЧасы.КодColumn.ColumnName) continue;
                        if (c.ColumnName == plds.ПланыНовыеЧасы.КоличествоColumn.ColumnName) continue;
                        if (it[c].ToString() != keptRow[c].ToString()) return false;
                    }
                    return true;
                }).ToList().ForEach(it =>
                {
                    dsSOLBEFEN.ПланыСтрокиRow obj_row = plds.ПланыСтроки.FindByКод(keptRow.КодОбъекта);
                    string object_str = obj_row?.ДисциплинаКод + " " + obj_row?.Дисциплина;
                    string vz_str = plds.СправочникВидыРабот.FindByКод(keptRow.КодВидаРаботы)?.Аббревиатура;
                    // Session is shown when its value is greater than zero, otherwise the semester
                    // is shown.
                    string period_str = "Курс " + Global.GetValueIsDBNull(keptRow["Курс"]) + (Global.GetValueIsDBNull(keptRow["Сессия"]) > 0 ? ", сессия " + Global.GetValueIsDBNull(keptRow["Сессия"]) : ", семестр " + Global.GetValueIsDBNull(keptRow["Семестр"]));
                    trash_rows.Add(new TrashRow(it, object_str + " / " + vz_str + " / " + period_str + " / Несколько значений! Уже указано значение: " + Global.GetValueIsDBNull(keptRow["Количество"]) + " / Дублирующее значение: " + Global.GetValueIsDBNull(it["Количество"]).ToString()));
                });
            }
            if (with_delete) for (int i = trash_rows.Count - 1; i >= 0; i--) trash_rows[i].Row?.Delete();
            return trash_rows.ToArray();
        }

        /// <summary>
        /// Only when sessions are counted (`CountS` &gt; 0), removes `Заезды` and hour rows whose
        /// course exceeds `CountC` or whose session exceeds `CountS`. Example: with 4 courses and 3
        /// sessions, course 5 or session 4 is removed.
        /// </summary>
        private void CorrectionSession()
        {
            if (CountS > 0)
            {
                DataRow[] rows = null;
                rows = plds.Заезды.Select("Курс > " + CountC + " OR Сессия > " + CountS);
                DeleteAllRows(rows);
                rows = plds.ПланыНовыеЧасы.Select("Курс > " + CountC + " OR Сессия > " + CountS);
                DeleteAllRows(rows);
            }
        }
        /// <summary>
        /// Reconciles local ООП rows with the reference table `oopdt`. With `profile` set, only
        /// rows with a parent are handled; otherwise only top-level rows. The `CHK` column marks
        /// rows already processed, so `ChangeIDOOPwithCheck` will not renumber them. The loop runs
        /// backwards because `RemoveOOP` takes rows out of the table.
        /// </summary>
        private void SyncOOP(dsSOLBEFEN.ООПDataTable oopdt, ref List<classes.clsChangedRows> ChRows, bool profile = false, bool sync_tgos_parent_only = false)
        {
            if(!plds.ООП.Columns.Contains("CHK")) plds.ООП.Columns.Add(new DataColumn("CHK", typeof(int)));

            dsSOLBEFEN.ООПRow row = null;
            DataRow[] mrow = null;
            bool include_tgos;
            for (int i = plds.ООП.Count - 1; i >= 0; i--)
            {
                // `RemoveOOP` can remove several rows and lower `i`, so the index is checked
                // against the current count before use.
                if (i >= plds.ООП.Count || plds.ООП[i].RowState == DataRowState.Deleted || plds.ООП[i].RowState == DataRowState.Detached) continue;
                include_tgos = true;
                row = plds.ООП[i];
                // Candidates must share `Шифр` (as stored or trimmed), `Квалификация`, parent code
                // and `ПрограммаПодготовки`, plus `ТипГОСа` when included and `Название` for
                // profiles. Null and 0 (or empty) are treated alike.
                if ((profile && !row.IsКодРодительскогоООПNull()) || (!profile && row.IsКодРодительскогоООПNull()))
                {
                    //У старого плана нет ТипГОСа.
                    if (row.IsТипГОСаNull())
                    {
                        //Проверка через содержимое
                        if (oopdt.FindByКод(row.Код) == null) include_tgos = false;
                        else continue;
                    }
                    //Ищем ООП по содержимому
                    mrow = oopdt.Select(
                        (!row.IsШифрNull() ? "(Шифр = '" + row.Шифр + "' OR Шифр = '" + row.Шифр.Trim() + "')" : "(Шифр = '' OR Шифр is null)") +
                        (include_tgos ? (row.IsТипГОСаNull() ? " AND (ТипГОСа = 0 OR ТипГОСа is null)" : " AND ТипГОСа = " + row.ТипГОСа) : "") +
                        (row.IsКвалификацияNull() ? " AND (Квалификация = 0 OR Квалификация is null)" : " AND Квалификация = " + row.Квалификация) +
                        (!profile ? "" : !row.IsНазваниеNull() ? " AND (Название = '" + row.Название + "' OR Название = '" + row.Название.Trim() + "')" : " AND (Название = '' OR Название is null)") +
                        (row.IsКодРодительскогоООПNull() ? " AND (КодРодительскогоООП = 0 OR КодРодительскогоООП is null)" : " AND КодРодительскогоООП = " + row.КодРодительскогоООП) +
                        (row.IsПрограммаПодготовкиNull() ? " AND (ПрограммаПодготовки = 0 OR ПрограммаПодготовки is null)" : " AND ПрограммаПодготовки = " + row.ПрограммаПодготовки));
                    // For profiles with no candidate, a second query drops `Шифр` and
                    // `ПрограммаПодготовки`, keeping type, qualification, name and parent.
                    if (profile)
                        if (mrow.Length == 0)
                            mrow = oopdt.Select((!include_tgos ? "" : row.IsТипГОСаNull() ? " (ISNULL(ТипГОСа, 0) = 0)" : "ТипГОСа = " + row.ТипГОСа) +
                                (row.IsКвалификацияNull() ? " AND (ISNULL(Квалификация, 0) = 0)" : " AND Квалификация = " + row.Квалификация) +
                                (!profile ? "" : !row.IsНазваниеNull() ? " AND (Название = '" + row.Название + "' OR Название = '" + row.Название.Trim() + "')" : " AND (ISNULL(Название,'') = '')") +
                                (row.IsКодРодительскогоООПNull() ? " AND (КодРодительскогоООП = 0 OR КодРодительскогоООП is null)" : " AND КодРодительскогоООП = " + row.КодРодительскогоООП));
                    // For top-level rows, candidates are narrowed to those whose `Источник` equals
                    // the plan's `TypeOST` (0 when unset). This happens only if at least one
                    // candidate matches; otherwise all are kept.
                    if (!profile)
                    {
                        int typeost = 0;
                        if (PParamRow != null && !PParamRow.IsTypeOSTNull()) typeost = PParamRow.TypeOST;
                        if (mrow.ToList().Exists(it => Global.GetValueIsDBNull(it["Источник"]) == typeost)) mrow = mrow.Where(it => Global.GetValueIsDBNull(it["Источник"]) == typeost).ToArray();
                    }

                    // Picks the target. A candidate with the same negative code wins at once.
                    // Among positive codes, a later candidate with a larger code replaces the
                    // current one if its `НомерДокумента` is empty or equal, and, for `ТипГОСа`
                    // 4.5, if its name is equal. Negative-coded candidates count only when the
                    // prefixes match, and never displace a positive choice. Example: codes 12 and
                    // 15 with the same document number give 15.
                    dsSOLBEFEN.ООПRow anyrow = null;
                    if (mrow.Length > 0)
                    {
                        // Ищем по совпадению с присоединяемой ооп
                        foreach (dsSOLBEFEN.ООПRow drow in mrow)
                        {
                            if (drow.Код == row.Код && row.Код < 0)
                            {
                                anyrow = drow;
                                break;
                            }
                            if (drow.Код > 0)
                            {
                                if (anyrow == null) anyrow = drow;
                                else if (anyrow.Код < drow.Код &&
                                    (drow["НомерДокумента"].ToString() == "" || (drow["НомерДокумента"].ToString() == anyrow["НомерДокумента"].ToString())) &&
                                    (row.ТипГОСа != (float)4.5 || drow["Название"].ToString() == row["Название"].ToString()))
                                    anyrow = drow;
                            }
                            else if (!row.IsПрефиксNull() && (drow["Префикс"].ToString() == row["Префикс"].ToString() || (profile && row["Префикс"].ToString() == "" && mrow.Length == 1)))
                            {
                                if (anyrow == null) anyrow = drow;
                                else if (anyrow.Код < 0) anyrow = drow;
                            }
                        }
                        // Если не нашли среди добавленных ооп, то берем первую попавшуюся.
                        if (anyrow == null && !profile) anyrow = (dsSOLBEFEN.ООПRow)mrow[0];
                    }
                    // Marks the row as handled before any recoding, so `ChangeIDOOPwithCheck`
                    // leaves it in place if another row later claims its code.
                    row["CHK"] = 1;
                    if (anyrow != null)
                    {
                        // Online, when both codes are positive and the local code is larger than
                        // the match (e.g. 20 versus 15), the local row is kept as a new reference
                        // entry and imported rather than merged into the match.
                        if (!offline && anyrow.Код > 0 && row.Код > 0 && row.Код > anyrow.Код)
                        {
                            if (row.RowState == DataRowState.Unchanged || row.RowState == DataRowState.Modified)
                                Global.SetRowStatus(row, DataRowState.Added);
                            if (!Global.RowContains(row, oopdt, false)) oopdt.ImportRow(row);
                        }
                        else
                        {
                            // The prefix is copied before the merge so it is not lost when the row
                            // takes the target's code.
                            ChangeПрефикс(row, anyrow);
                            ReplaceOOPwithCheck(row, anyrow, ref ChRows);
                        }
                    }
                    else if (PRow != null)
                    {
                        //Если типы ГОС не совпадают, то надо найти аналогичную ООП с типом ГОС
                        if (PRow.ТипГОСа != row.ТипГОСа)
                        {
                            // The plan's `ТипГОСа` differs from the row's, so a counterpart with
                            // the plan's type is looked up. Here `Шифр` and `Название` must match
                            // exactly, with no trimmed variant.
                            mrow = oopdt.Select(
                                (!row.IsШифрNull() ? "Шифр = '" + row.Шифр + "'" : "(Шифр = '' OR Шифр is null)") +
                                (PRow.IsТипГОСаNull() ? " AND (ТипГОСа = 0 OR ТипГОСа is null)" : " AND ТипГОСа = " + PRow.ТипГОСа) +
                                (row.IsКвалификацияNull() ? " AND (Квалификация = 0 OR Квалификация is null)" : " AND Квалификация = " + row.Квалификация) +
                                (!profile ? "" : !row.IsНазваниеNull() ? " AND Название = '" + row.Название + "'" : " AND (Название = '' OR Название is null)") +
                                (row.IsКодРодительскогоООПNull() ? " AND (КодРодительскогоООП = 0 OR КодРодительскогоООП is null)" : " AND КодРодительскогоООП = " + row.КодРодительскогоООП));
                            if (mrow.Length > 0)
                            {
                                ChangeПрефикс(row, mrow[0]);
                                ReplaceOOPwithCheck(row, mrow[0] as dsSOLBEFEN.ООПRow, ref ChRows);
                                // After merging, the row and, unless `sync_tgos_parent_only` is
                                // set, each live child take the plan's `ТипГОСа`.
                                row.ТипГОСа = PRow.ТипГОСа;
                                if(!sync_tgos_parent_only)
                                {
                                    mrow = plds.ООП.Select("КодРодительскогоООП = " + row.Код);
                                    for (int m = mrow.Length - 1; m >= 0; m--)
                                    {
                                        if (mrow[m].RowState == DataRowState.Deleted || mrow[m].RowState == DataRowState.Detached) continue;
                                        (mrow[m] as dsSOLBEFEN.ООПRow).ТипГОСа = PRow.ТипГОСа;
                                    }
                                }
                            }
                            else RemoveOOP(row, ref i);
                        }
                        else
                        {
                            // Same type but no match, so the row is added as new. Online, its code
                            // is first checked against the database.
                            if (!offline)
                            {
                                bool change_id = false;
                                //перепроверить присоединяемую ООП на корректность в базе
                                if (row.Код > 0)
                                {
                                    //1. присоединяемая ооп может быть изменена
                                    DataTable oop_t = new DataTable();
                                    // For a positive code, the stored record is reread. A
                                    // different parent or `ТипГОСа` there means the local row can
                                    // no longer use that code.
                                    SqlDataAdapter oop_da = new SqlDataAdapter(Global.GetSelectCommand(oopdt) + " WHERE Код = " + row.Код, Global.cnn);
                                    oop_da.Fill(oop_t);
                                    DataRow oop_new = null;
                                    if (oop_t.Rows.Count > 0) oop_new = oop_t.Rows[0];
                                    if (oop_new != null)
                                        if (Global.GetValueIsDBNull(row["КодРодительскогоООП"]) != Global.GetValueIsDBNull(oop_new["КодРодительскогоООП"]) || Global.GetValueIsDBNull(row["ТипГОСа"]) != Global.GetValueIsDBNull(oop_new["ТипГОСа"]))
                                            change_id = true;
                                }
                                // If the code is negative or stale and already exists in the
                                // database, the row moves to one below the smaller of the database
                                // and local minima, capped at 0. Example: database minimum -3 and
                                // local minimum -5 give -6.
                                if (row.Код < 0 || change_id)
                                {
                                    //2. возможно существует такой код с другим содержимым
                                    int cntoop = Convert.ToInt32(new SqlCommand("SELECT Count(Код) FROM ООП WHERE Код = " + row.Код, Global.cnn).ExecuteScalar());
                                    if (cntoop > 0)
                                    {
                                        int mincodeoop = 0, mincodeloc = 0;
                                        object readobj = new SqlCommand("SELECT MIN(Код) FROM ООП", Global.cnn).ExecuteScalar();
                                        // MIN over an empty table returns DBNull, whose string is
                                        // empty, so the minimum stays 0.
                                        if (readobj.ToString() != "") int.TryParse(readobj.ToString(), out mincodeoop);
                                        if (mincodeoop > 0) mincodeoop = 0;

                                        readobj = oopdt.Compute("MIN(Код)", "");
                                        if (readobj.ToString() != "") int.TryParse(readobj.ToString(), out mincodeloc);
                                        if (mincodeloc > 0) mincodeloc = 0;

                                        ChangeIDOOPwithCheck(row, Math.Min(mincodeloc, mincodeoop) - 1);
                                    }
                                }
                            }

                            // Unchanged or modified rows are marked Added, so they are treated as
                            // new once imported into the reference table.
                            if (row.RowState == DataRowState.Unchanged || row.RowState == DataRowState.Modified)
                                Global.SetRowStatus(row, DataRowState.Added);
                            if (!Global.RowContains(row, oopdt, false)) oopdt.ImportRow(row);
                        }
                    }
                }
            }
        }
        /// <summary>
        /// Removes a row and its live children from the local table through `Global.DeleteLink` and
        /// `RemoveООПRow`, children first. The caller's loop index is lowered once for each child
        /// whose `Код` is greater than the parent's.
        /// </summary>
        private void RemoveOOP(dsSOLBEFEN.ООПRow oop, ref int x)
        {
            DataRow[] mrow = plds.ООП.Select("КодРодительскогоООП = " + oop.Код);
            for (int i = mrow.Length - 1; i >= 0; i--)
            {
                if (mrow[i].RowState == DataRowState.Deleted || mrow[i].RowState == DataRowState.Detached) continue;
                if ((mrow[i] as dsSOLBEFEN.ООПRow).Код > oop.Код) x--;
                Global.DeleteLink(mrow[i]);
                plds.ООП.RemoveООПRow(mrow[i] as dsSOLBEFEN.ООПRow);
            }
            Global.DeleteLink(oop);
            plds.ООП.RemoveООПRow(oop);
        }
        /// <summary>
        /// Recodes the old row to the new row's code first, then passes both to
        /// `Global.ReplacedLink` together with the change list.
        /// </summary>
        private void ReplaceOOPwithCheck(dsSOLBEFEN.ООПRow old_oop, dsSOLBEFEN.ООПRow new_oop, ref List<classes.clsChangedRows> ChRows)
        {
            ChangeIDOOPwithCheck(old_oop, new_oop.Код);
            Global.ReplacedLink(old_oop, new_oop, ref ChRows);
        }
        /// <summary>
        /// Gives `oop` the code `id`. If another local row already holds `id` and is marked `CHK` =
        /// 1, nothing changes and `oop` keeps its code. Otherwise the holder moves to one below the
        /// local minimum, capped at 0 (minimum -2 gives -3), freeing `id`. The minimum is taken
        /// over the whole table, including `oop` itself.
        /// </summary>
        private void ChangeIDOOPwithCheck(dsSOLBEFEN.ООПRow oop, int id)
        {
            if (oop.Код == id) return;
            //Если код новой ооп уже существует, то возьмем следующий свободный код в сторону минуса
            dsSOLBEFEN.ООПRow new_oop = plds.ООП.FindByКод(id);
            if (new_oop != null)
            {
                if (plds.ООП.Columns.Contains("CHK") && !new_oop.IsNull("CHK") && (int)new_oop["CHK"] == 1)
                    return;
                int minoopcode = (int)Global.GetValueIsDBNull(plds.ООП.Compute("MIN(Код)", ""));
                if (minoopcode > 0) minoopcode = 0;
                new_oop.Код = minoopcode - 1;
            }
            oop.Код = id;
        }
        /// <summary>
        /// Copies the prefix only when the target has none and the source has one; an existing
        /// target prefix is never overwritten.
        /// </summary>
        private void ChangeПрефикс(DataRow srcr, DataRow trgtr)
        {
            //Если префикс у старой ооп не уствновлен, то берем префикс у присоединяемой ооп
            if (trgtr["Префикс"].ToString() == "" && srcr["Префикс"].ToString() != "") trgtr["Префикс"] = srcr["Префикс"].ToString();
        }
        /// <summary>
        /// Text used to compare activity names: trimmed by `Global.STrim`, with semicolons and dots
        /// removed.
        /// </summary>
        private string GetVDTextWithoutBadSymbol(string text)
        {
            return Global.STrim(text).Replace(";", "").Replace(".", "");
        }
        /// <summary>
        /// Loads this plan's activity kinds into a fresh table with `importVD`, reconciles the
        /// local rows against it and applies the collected changes with `Global.SetRowStatus`. Only
        /// then does it replace the local table, so the links are settled before the rows are
        /// swapped.
        /// </summary>
        public void SyncVD()
        {
            if (PRow == null) return;
            dsSOLBEFEN.ВидыДеятельностиDataTable vddt = new dsSOLBEFEN.ВидыДеятельностиDataTable();
            //Загружаем список данного плана
            importVD(PRow, vddt);
            //Вначале обработка вида
            List<classes.clsChangedRows> ChRows = new List<classes.clsChangedRows>();
            SyncVD(vddt, ref ChRows);
            Global.SetRowStatus(ref ChRows);
            //Обновляем изначальный список видов деятельности
            ReplaceDT(plds.ВидыДеятельности, vddt);
        }

        /// <summary>
        /// Walks local activity kinds backwards, handling only those whose `КодООП` equals the
        /// plan's `КодООП` or `КодАктивногоООП`. A match needs the same `КодООП` and equal cleaned
        /// names under `Global.EqualText`, tried with levels 0, 1 and 2. The first level giving any
        /// match decides.
        /// </summary>
        private void SyncVD(dsSOLBEFEN.ВидыДеятельностиDataTable vddt, ref List<classes.clsChangedRows> ChRows)
        {
            dsSOLBEFEN.ВидыДеятельностиRow row = null, targetrow = null;
            for (int i = plds.ВидыДеятельности.Count - 1; i >= 0; i--)
            {
                row = plds.ВидыДеятельности[i];
                if (row.RowState == DataRowState.Deleted || row.RowState == DataRowState.Detached) continue;
                if (row["КодООП"].ToString() == PRow["КодООП"].ToString() || row["КодООП"].ToString() == PRow["КодАктивногоООП"].ToString())
                {
                    targetrow = null;
                    for (int eq = 0; eq <= 2; eq++)
                    {
                        foreach (dsSOLBEFEN.ВидыДеятельностиRow item in vddt)
                        {
                            if (item.RowState == DataRowState.Deleted) continue;
                            if (Global.GetValueIsDBNull(item["КодООП"]) == Global.GetValueIsDBNull(row["КодООП"]) && Global.EqualText(GetVDTextWithoutBadSymbol(row["Наименование"].ToString()), GetVDTextWithoutBadSymbol(item["Наименование"].ToString()), eq))
                            {
                                targetrow = item;
                                break;
                            }
                        }
                        if (targetrow != null) break;
                    }
                    if (targetrow != null)
                        Global.ReplacedLink(row, targetrow, ref ChRows);
                    else if (PRow != null)
                    {
                        // Here `mincodeoop` holds the local table's minimum code and `mincodeloc`
                        // the database minimum, each capped at 0.
                        object readobj = null;
                        int mincodeloc = 0;
                        int mincodeoop = 0;
                        readobj = vddt.Compute("MIN(Код)", "");
                        if (readobj.ToString() != "") int.TryParse(readobj.ToString(), out mincodeoop);
                        if (mincodeoop > 0) mincodeoop = 0;
                        if (!offline)
                        {
                            //Определяем существование кода ВД
                            int cntoop = Convert.ToInt32(new SqlCommand("SELECT Count(Код) FROM ВидыДеятельности WHERE Код = " + row.Код, Global.cnn).ExecuteScalar());
                            // Only when the row's code already exists in the database is it
                            // renumbered below both minima. Offline the code is kept.
                            if (cntoop > 0)
                            {
                                readobj = new SqlCommand("SELECT MIN(Код) FROM ВидыДеятельности", Global.cnn).ExecuteScalar();
                                if (readobj.ToString() != "") int.TryParse(readobj.ToString(), out mincodeloc);
                                if (mincodeloc > 0) mincodeloc = 0;
                                row.Код = Math.Min(mincodeoop, mincodeloc) - 1;
                            }
                        }
                        if (row.RowState == DataRowState.Unchanged || row.RowState == DataRowState.Modified)
                            Global.SetRowStatus(row, DataRowState.Added);
                        if (!Global.RowContains(row, vddt, false))
                        {
                            // A positive code that `CheckVD` finds under another ООП (result 0)
                            // has its plan links and the row itself deleted before import.
                            if (row.Код > 0 && CheckVD(row.Код, (int)Global.GetValueIsDBNull(row["КодООП"])) == 0)
                            {
                                foreach (DataRow dr in plds.ПланыВидыДеятельности.Select("КодВидаДеятельности = " + row.Код))
                                    dr.Delete();
                                row.Delete();
                            }
                            vddt.ImportRow(row);
                        }
                    }
                }
            }
        }
        //Возвращает -1 ошибка или код не существует в базе; 0 не тот; 1 все хорошо
        private int CheckVD(int VDcode, int OOPcode)
        {
            // A zero ООП code gives -1 without any lookup. Offline, the Access file `dbfile` is
            // read through Jet OLE DB, table `госВидыДеятельности`, column `КодГОС`. Online,
            // `ВидыДеятельности` is read, column `КодООП`. Any exception gives -1.
            if (OOPcode == 0) return -1;
            DataTable vdTable = new DataTable();
            if (offline)
            {
                if (dbfile == "") return -1;
                if (!System.IO.File.Exists(dbfile)) return -1;
                OleDbConnection conn = new OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" + "'" + dbfile + "'");
                try
                {
                    conn.Open();
                    OleDbDataAdapter vd_read = new OleDbDataAdapter("SELECT Код, КодГОС FROM госВидыДеятельности WHERE Код = " + VDcode + ";", conn);
                    vd_read.Fill(vdTable);
                    conn.Close();
                }
                catch { conn.Close(); return -1; }
            }
            else
            {
                try
                {
                    SqlDataAdapter vd_read = new SqlDataAdapter("SELECT Код, КодООП FROM ВидыДеятельности WHERE Код = " + VDcode, Global.cnn);
                    vd_read.Fill(vdTable);
                }
                catch { return -1; }
            }
            // The compared column depends on which source filled the table.
            string code_col = vdTable.Columns.Contains("КодГОС") ? "КодГОС" : "КодООП";
            // Only the first returned row decides the result; an empty result falls through to -1.
            foreach (DataRow r in vdTable.Rows)
                if (Global.GetValueIsDBNull(r[code_col]) != OOPcode) return 0;
                else return 1;
            return -1;
        }
        /// <summary>
        /// Replaces DBNull with the column's default value in every live row of every table except
        /// the five listed. Columns without a default keep their nulls.
        /// </summary>
        private void FillNullToDefault()
        {
            List<string> excludes = new List<string>() { "псГруппы", "псСтандарты", "псОбобщенныеФункции", "псФункции", "псХарактеристикиФункций" };
            foreach (DataTable dt in plds.Tables)
            {
                if (excludes.Contains(dt.TableName)) continue;
                foreach (DataColumn col in dt.Columns)
                {
                    foreach (DataRow row in dt.Rows)
                    {
                        if (row.RowState == DataRowState.Deleted) continue;
                        if (row[col] == DBNull.Value && col.DefaultValue != DBNull.Value)
                            row[col] = col.DefaultValue;
                    }
                }
            }
        }
    }
}
