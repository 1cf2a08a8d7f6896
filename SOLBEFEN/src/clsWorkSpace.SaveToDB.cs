/*
 * Moves plan data between the in-memory typed dataset plds, a local Access competence database and
 * the SQL Server database in Global.cnn. Competences for the plan's OOP are read from the .mdb
 * into a staging table, replace plds.Компетенции, and are matched to plan competence rows in three
 * tiers (by code, by cipher within the plan, by cipher without spaces), with a new plan row
 * created when nothing matches and orphaned rows deleted afterwards. Loading fills plds.Планы from
 * the server, then loads each plan through clsPlans and runs a fixed chain of corrections. Saving
 * validates constraints, connection, database version and year, synchronises handbooks, resolves a
 * name clash, writes handbooks, plan and log in one transaction, then runs post-commit steps
 * outside it.
 */
using SOLBEFEN.Plan;
using System;
using System.Data;
using System.Collections.Generic;
using Microsoft.VisualBasic;
using System.Linq;
using System.IO;
using System.Data.SqlClient;
using System.Windows.Forms;
using System.Data.OleDb;
using FastReport;
using FastReport.Data;
using static SOLBEFEN.Global;
using System.Drawing.Printing;

namespace SOLBEFEN
{
    public partial class clsWorkSpace : IDisposable
    {
        #region Запись компетенций из мдб

        /// <summary>
        /// Merges the госНормативныйСрок rows of GOS code oop from the OLE DB source into trgtdt,
        /// which defaults to plds.госНормативныйСрок. Keys missing from the target are imported and
        /// existing keys are updated column by column. With sync false, imported rows keep the
        /// Unchanged state that Fill leaves by default. With sync true, each new row is accepted
        /// and then set to Added, so it enters the target as a pending insert.
        /// </summary>
        private void FillFGOSNormSroks(int oop, OleDbConnection cn, dsSOLBEFEN.госНормативныйСрокDataTable trgtdt = null, bool sync = false)
        {
            // oop is an int, so the concatenated filter can only contain digits and a possible
            // minus sign.
            OleDbDataAdapter da_fgosNormSrok = new OleDbDataAdapter("SELECT * FROM госНормативныйСрок WHERE госНормативныйСрок.КодГОС=" + oop.ToString() + ";", cn);
            if (trgtdt == null)
            {
                trgtdt = plds.госНормативныйСрок;
            }
            // Clone copies columns, constraints and the primary key but no rows, so the staging
            // table has the same key and the same types as the target.
            DataTable dt = trgtdt.Clone();
            da_fgosNormSrok.Fill(dt);
            foreach (DataRow dr in dt.Rows)
            {
                // The cast needs a non-null КодСрока in the source; a DBNull there throws
                // InvalidCastException before anything is imported for that row.
                DataRow _dr = trgtdt.FindByКодСрока((int)dr["КодСрока"]);
                if (_dr == null)
                {
                    if (sync)
                    {
                        // AcceptChanges first makes the row Unchanged, because SetAdded is only
                        // allowed on Unchanged rows.
                        dr.AcceptChanges();
                        dr.SetAdded();
                    }
                    trgtdt.ImportRow(dr);
                }
                else
                {
                    // Read-only columns are skipped because assigning them throws; every other
                    // column of the existing row takes the source value.
                    foreach (DataColumn col in trgtdt.Columns)
                    {
                        if (!col.ReadOnly)
                        {
                            if (_dr[col.ColumnName] != dr[col.ColumnName])
                            {
                                _dr[col.ColumnName] = dr[col.ColumnName];
                            }
                        }
                    }
                }
            }
            // ImportRow copies rows, so the staging table can be disposed without affecting the
            // target.
            dt.Dispose();
        }

        /// <summary>
        /// Same merge as FillFGOSNormSroks, but for госОбласти filtered by КодГОС and matched on
        /// Код; with sync true, new rows enter the target as Added.
        /// </summary>
        private void FillFGOSObls(int oop, OleDbConnection cn, dsSOLBEFEN.госОбластиDataTable trgtdt = null, bool sync = false)
        {
            OleDbDataAdapter da_fgosObls = new OleDbDataAdapter("SELECT * FROM госОбласти WHERE госОбласти.КодГОС=" + oop.ToString() + ";", cn);
            if (trgtdt == null)
            {
                trgtdt = plds.госОбласти;
            }
            DataTable dt = trgtdt.Clone();
            da_fgosObls.Fill(dt);
            foreach (DataRow dr in dt.Rows)
            {
                DataRow _dr = trgtdt.FindByКод((int)dr["Код"]);
                if (_dr == null)
                {
                    if (sync)
                    {
                        dr.AcceptChanges();
                        dr.SetAdded();
                    }
                    trgtdt.ImportRow(dr);
                }
                else
                {
                    foreach (DataColumn col in trgtdt.Columns)
                    {
                        if (!col.ReadOnly)
                        {
                            if (_dr[col.ColumnName] != dr[col.ColumnName])
                            {
                                _dr[col.ColumnName] = dr[col.ColumnName];
                            }
                        }
                    }
                }
            }
            dt.Dispose();
        }

        /// <summary>
        /// Replaces the competence handbook with the .mdb content for the plan's OOP and rebinds
        /// plan competences to it. Returns false without a message when there is no plan row, no
        /// OOP code, no matching ООП row or no dbfile. It shows a message and returns false when
        /// the file is missing, the connection fails to open, or any step of the import throws. In
        /// that last case, if the handbook had already been changed, both tables are restored from
        /// their snapshots.
        /// </summary>
        public bool InitOOPCompetenceFromMDB()
        {
            if (PRow == null) return false;
            if (PRow.IsКодООПNull()) return false;
            dsSOLBEFEN.ООПRow oop = plds.ООП.FindByКод(PRow.КодООП);
            if (oop == null) return false;
            dsSOLBEFEN.КомпетенцииDataTable tmpCmptDt = new dsSOLBEFEN.КомпетенцииDataTable();
            // An empty dbfile returns here silently, so the message below is only ever shown for a
            // path that does not exist.
            if (dbfile == "") return false;
            if (dbfile == "" || !File.Exists(dbfile))
            {
                MsgBox?.Invoke("Ошибка", "Отсутствует локальная база компетенций. Импорт компетенций невозможен.", MessageBoxButtons.OK, MessageBoxIcon.Stop);
                return false;
            }
            // The using block disposes the connection on every return inside it, including the
            // failure returns.
            using (OleDbConnection cnMDB = new OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source='" + dbfile + "'"))
            {
                try
                {
                    // Any exception from Open is reported with the same provider message, whatever
                    // its actual cause.
                    cnMDB.Open();
                }
                catch
                {
                    MsgBox?.Invoke("Ошибка", "Поставщик Microsoft.Jet.OLEDB.4.0 не зарегистрирован на локальном компьютере", MessageBoxButtons.OK, MessageBoxIcon.Stop);
                    return false;
                }
                // The current setting is kept so that both the success path and the catch can put
                // it back.
                bool constr = plds.EnforceConstraints;
                DataTable bakCmpt = null;
                DataTable bakPlCmpt = null;
                try
                {
                    // Reads the .mdb into tmpCmptDt before plds is touched; if this throws,
                    // bakCmpt is still null and the catch leaves plds as it was.
                    ImportCmptFromMDB(oop.Код, tmpCmptDt, false);

                    // удалить все перед загрузкой
                    bakCmpt = plds.Компетенции.Copy();
                    // Together with the copy of Компетенции on the previous line, this snapshot
                    // holds every row with its state, so the catch can rebuild both tables
                    // exactly.
                    bakPlCmpt = plds.ПланыКомпетенции.Copy();
                    // Constraints are off so that clearing Компетенции does not fail on plan rows
                    // that still reference the old competence codes.
                    plds.EnforceConstraints = false;
                    // Clear drops rows without marking them Deleted, so the handbook ends up
                    // holding only what came from the .mdb.
                    plds.Компетенции.Clear();
                    foreach (dsSOLBEFEN.КомпетенцииRow r in tmpCmptDt) //импорт компетенций на строку раньше
                    {
                        plds.Компетенции.ImportRow(r);
                    }
                    // Each imported competence is bound to plan rows in three tiers. First, rows
                    // already referencing its Код. Second, a row of this plan with the same
                    // trimmed cipher. Third, any plan row whose cipher matches after upper-casing
                    // and removing spaces. If none of these match, a new plan row is created.
                    foreach (dsSOLBEFEN.КомпетенцииRow r in tmpCmptDt)
                    {
                        DataRow[] PC = plds.ПланыКомпетенции.Select("КодКомпетенции=" + r.Код.ToString());
                        // The branch is also taken when only a plan row's own Код equals the
                        // competence code. Example: competence Код 57, a plan row with Код 57 but
                        // КодКомпетенции 12, and no row with КодКомпетенции 57; PC is empty, so
                        // nothing is imported for this competence.
                        if (plds.ПланыКомпетенции.FindByКод(r.Код) != null || PC.Length > 0)
                        {
                            foreach (dsSOLBEFEN.ПланыКомпетенцииRow prr in PC)
                            {
                                // Existing links keep their Номер, because ImportCmptData is
                                // called with change_num false.
                                ImportCmptData(prr, r);
                            }
                        }
                        else
                        {
                            // Only the first row of the current plan with an exactly equal trimmed
                            // cipher is rebound; any further matches are left alone.
                            DataRow[] PC_shifr = plds.ПланыКомпетенции.Select("КодПлана=" + PRow.Код.ToString() + " and ШифрКомпетенции='" + Global.STrim(r.ШифрКомпетенции) + "'");
                            if (PC_shifr.Length > 0)
                            {
                                // Discipline links are read before КодКомпетенции is overwritten;
                                // they are filtered by the plan competence row's own Код, not by
                                // the handbook code.
                                DataRow[] PCCh = plds.ПланыКомпетенцииДисциплины.Select("КодКомпетенции=" + PC_shifr[0]["Код"]?.ToString());
                                // Only these fields are copied here. Номер and all other columns
                                // of the plan row stay as they were, unlike the column-wide copy
                                // in ImportCmptData.
                                PC_shifr[0]["КодКомпетенции"] = r.Код;
                                PC_shifr[0]["КодВидаДеятельности"] = r["КодВидаДеятельности"];
                                PC_shifr[0]["КодООП"] = r["КодООП"];
                                PC_shifr[0]["Наименование"] = r["Наименование"];
                                PC_shifr[0]["Удалена"] = r["Удалена"];
                                // A null Удалена coming from the handbook is normalised to false.
                                if (PC_shifr[0].IsNull("Удалена"))
                                {
                                    PC_shifr[0]["Удалена"] = false;
                                }
                                PC_shifr[0]["КодПлана"] = PRow["Код"];

                                // ShowAllCmpt is raised when the competence carries an activity
                                // type and the rebound plan row already has discipline links.
                                if (!r.IsКодВидаДеятельностиNull() && PCCh.Length > 0)
                                {
                                    ShowAllCmpt = true;
                                }
                            }
                            else
                            {
                                // Scans every plan competence row, not only those of the current
                                // plan, and stops at the first match. Example: "пк - 1" and "ПК-1"
                                // both become "ПК-1" and match.
                                bool find = false;
                                foreach (dsSOLBEFEN.ПланыКомпетенцииRow prr in plds.ПланыКомпетенции)
                                {
                                    string shifrCh = Global.STrim(r.ШифрКомпетенции.ToUpper());
                                    string shifrPC = Global.STrim(prr.ШифрКомпетенции.ToUpper());
                                    DataRow[] ds = plds.ПланыКомпетенцииДисциплины.Select("КодКомпетенции=" + prr.Код.ToString());

                                    shifrCh = shifrCh.Replace(" ", "");
                                    if (shifrPC.Replace(" ", "").Equals(shifrCh))
                                    {
                                        find = true;
                                        ImportCmptData(prr, r);
                                        if (!prr.IsКодВидаДеятельностиNull() && ds.Length > 0)//слияние компетенции с видом деятельности
                                        {
                                            ShowAllCmpt = true;
                                        }
                                        break;
                                    }

                                }
                                // A new plan row is created; ImportCmptData forces change_num in
                                // that case, so it takes Номер from the competence.
                                if (!find)
                                {
                                    ImportCmptData(null, r);
                                }
                            }
                        }
                    }
                    // This last pass deletes every plan row whose КодКомпетенции does not point into
                    // the handbook just loaded. It runs after all matching and rebinding above.
                    foreach (dsSOLBEFEN.ПланыКомпетенцииRow r in plds.ПланыКомпетенции.Select())
                    {
                        // Rows with a null КодКомпетенции are kept. Select() returns a snapshot
                        // array, so calling Delete inside the loop does not disturb the iteration.
                        if (!r.IsКодКомпетенцииNull() && plds.Компетенции.FindByКод(r.КодКомпетенции) == null)
                        {
                            r.Delete();
                        }
                    }
                    // Constraints are turned back on here; after an exception the catch puts back
                    // the saved rows and the previous setting.
                    plds.EnforceConstraints = constr;
                }
                catch
                {
                    // A null bakCmpt means the failure happened while reading the .mdb, before
                    // plds changed, so only the constraint setting is restored.
                    if (bakCmpt != null)
                    {
                        plds.EnforceConstraints = false;
                        // Plan competences are cleared before the handbook, and both are reloaded
                        // from the snapshots while constraints are off. ImportRow keeps each row's
                        // original state.
                        plds.ПланыКомпетенции.Clear();
                        plds.Компетенции.Clear();
                        foreach (DataRow br in bakCmpt.Rows)
                        {
                            plds.Компетенции.ImportRow(br);
                        }
                        foreach (DataRow br in bakPlCmpt.Rows)
                        {
                            plds.ПланыКомпетенции.ImportRow(br);
                        }
                    }
                    plds.EnforceConstraints = constr;
                    MsgBox?.Invoke("Ошибка", "Произошла ошибка чтения. Данные не были загружены.", MessageBoxButtons.OK, MessageBoxIcon.Stop);

                    return false;
                }
            }

            return true;
        }

        /// <summary>
        /// Copies a competence into a plan competence row, creating and appending that row when
        /// pcmpt is null. Every column present in both tables is copied, except unique columns and
        /// Номер. КодКомпетенции and КодПлана are then set, and a null Удалена becomes false. Номер
        /// is copied only when change_num is true or the target's Номер is null. Example: an
        /// existing row with Номер 3 and a competence with Номер 5 keeps 3; a new row gets 5.
        /// </summary>
        private void ImportCmptData(dsSOLBEFEN.ПланыКомпетенцииRow pcmpt, dsSOLBEFEN.КомпетенцииRow cmpt, bool change_num = false)
        {
            bool _new = false;
            if (pcmpt == null)
            {
                pcmpt = plds.ПланыКомпетенции.NewПланыКомпетенцииRow();
                _new = true;
                change_num = true;
            }
            foreach (DataColumn col in plds.ПланыКомпетенции.Columns)
            {
                // A single-column primary key reports Unique as true, so the plan row's own key is
                // never overwritten. The Columns indexer returns null for a name the handbook
                // lacks, which skips plan-only columns.
                if (!col.Unique && col.ColumnName != "Номер" && plds.Компетенции.Columns[col.ColumnName] != null)
                {
                    pcmpt[col.ColumnName] = cmpt[col.ColumnName];
                }
            }
            pcmpt.КодКомпетенции = cmpt.Код;
            pcmpt["КодПлана"] = PRow["Код"];
            if (pcmpt.IsNull("Удалена"))
            {
                pcmpt["Удалена"] = false;
            }
            if (change_num || pcmpt.IsNull("Номер"))
            {
                pcmpt["Номер"] = cmpt["Номер"];
            }
            // A new row is added only after all its values are set, so constraints are checked
            // against complete data.
            if (_new)
            {
                plds.ПланыКомпетенции.AddПланыКомпетенцииRow(pcmpt);
            }
        }

        #endregion

        #region Сохранение, загрузка, удаление
        /// <summary>
        /// Загрузка списка планов из базы данных
        /// </summary>
        /// <param name="query">условие выборки</param>
        /// <param name="loadChildren">загружать ли список дисциплин</param>
        /// <param name="create_obj">только для выбранного плана</param>
        /// <returns>список объектов- планов</returns>
        public List<clsPlans> loadAllPlans(string query, bool loadChildren, bool create_obj = false)
        {
            // Keeps the older signature: profiles and contingent are not loaded.
            return loadAllPlans(query, loadChildren, create_obj, false);
        }

        /// <summary>
        /// Fills plds.Планы with plans whose ТипГОСа is not null, each with a ProfileCount
        /// subquery. When offline, or when ChkConnect fails (which also sets offline), it returns
        /// null. With loadChildren false it returns an empty list and the rows stay only in
        /// plds.Планы. With loadChildren true it returns one clsPlans per loaded row.
        /// </summary>
        public List<clsPlans> loadAllPlans(string query, bool loadChildren, bool create_obj, bool with_contingent)
        {
            #region проверки

            if (offline)
            {
                MsgBox?.Invoke("Ошибка", "База данных недоступна, попробуйте переподключиться и повторить загрузку.", MessageBoxButtons.OK, MessageBoxIcon.Stop);
                return null;
            }
            if (!ChkConnect())
            {
                offline = true;
                MsgBox?.Invoke("Ошибка", "База данных недоступна, попробуйте переподключиться и повторить загрузку.", MessageBoxButtons.OK, MessageBoxIcon.Stop);
                return null;
            }
            #endregion

            List<clsPlans> plist = new List<clsPlans>();
            SqlConnection cn = Global.cnn;

            // Загружаем список планов
            try
            {
                // query is inserted as a raw SQL fragment: "" adds no filter, while "Код=5"
                // produces "WHERE ТипГОСа is not null  AND Код=5".
                SqlDataAdapter da_plans = new SqlDataAdapter("Select " + Global.GetSelectCommand(plds.Планы, true) + ", (Select Count(Код) From ПланыПрофили Where ПланыПрофили.КодПлана = Планы.Код) As ProfileCount From Планы " + @" WHERE ТипГОСа is not null " + (query != "" ? " AND " + query : ""), cn);
                da_plans.Fill(plds.Планы);

                // Profiles and contingent are fetched with the same filter as a subquery, and only
                // when children are not loaded.
                if (with_contingent && !loadChildren)
                {
                    SqlDataAdapter da_planprofiles = new SqlDataAdapter(Global.GetSelectCommand(plds.ПланыПрофили) + @" WHERE КодПлана IN (Select Код From Планы Where ТипГОСа is not null " + (query != "" ? " AND " + query : "") + ")", cn);
                    da_planprofiles.Fill(plds.ПланыПрофили);
                    SqlDataAdapter da_plancontingent = new SqlDataAdapter(Global.GetSelectCommand(plds.ПланыКонтингент) + @" WHERE КодПлана IN (Select Код From Планы Where ТипГОСа is not null " + (query != "" ? " AND " + query : "") + ")", cn);
                    da_plancontingent.Fill(plds.ПланыКонтингент);
                }
            }
            catch
            {
                // Fill errors are swallowed; only constraint problems found in plds are shown. The
                // method then goes on with whatever rows were filled.
                string err = Global.CheckConstrainsText(plds);
                if (err != "")
                {
                    System.Windows.Forms.MessageBox.Show(err);
                }
            }

            clsPlans tmpP = null;

            // загружаем планы последовательно
            if (loadChildren)
            {
                // Each plan row is loaded in turn into the same workspace, so the workspace ends
                // up holding the data of the last plan loaded.
                foreach (DataRow row in plds.Планы.Rows)
                {
                    tmpP = loadPlanByID(Convert.ToInt32(row["Код"]), loadChildren, create_obj);
                    plist.Add(tmpP);
                }
            }

            return plist;
        }
        /// <summary>
        /// Подготовка, загрузка и корректировка плана по ID 
        /// </summary>
        /// <param name="PlanID">код плана</param>
        /// <param name="loadChildren">загружать ли дисциплины</param>
        /// <param name="create_obj">только для выбранного плана - признак для создания объекта</param>
        /// <returns></returns>
        public clsPlans loadPlanByID(int PlanID, bool loadChildren, bool create_obj = false)
        {
            // Loads one plan into the workspace and then brings it into the current data model.
            // CorrectionDate runs right after LoadById. The plan's OOP, activity types and
            // competences are imported. Defaults are filled and accepted as a baseline. The chain
            // of corrections then runs; its changes remain pending in plds.
            clsPlans p = new clsPlans(this, true);

            // загружаем выбраный план и структуру(дисциплины)
            p.LoadById(PlanID, loadChildren);
            CorrectionDate(); // Должен быть обязательно здесь, чтобы одновременно с датами из ПланыРаспределениеНедель удалялись и часы распределения

            // Without a plan row, none of the imports or corrections run.
            if (p.dataR == null)
            {
                return p;
            }

            // ООП is reloaded when it is empty or when ost is positive. Example: with ost 0 and
            // ООП already holding rows, the existing rows are kept.
            if (plds.ООП.Count == 0 || ost > 0)
            {
                if (plds.ООП.Count > 0)
                {
                    plds.ООП.Clear();
                }
                importOOP(p.dataR);
            }
            // A positive ost also overrides the plan's ТипГОСа; CorrectionOOP runs only when that
            // value actually changes.
            if (ost > 0)
            {
                if (PRow != null)
                {
                    if (PRow.IsТипГОСаNull() || PRow.ТипГОСа != ost)
                    {
                        PRow.ТипГОСа = ost;//иногда при выборке плана из базы для разных ГОСов берётся неверная ООП (по первому ГОСу) и поэтому мы приравниваем условие загрузки к тому, что выбирается в данный момент на плане
                        CorrectionOOP(true, true);
                    }
                }
            }
            // Activity types and competences are imported after ООП, so they can be resolved
            // against the OOP that was just loaded.
            importVDandCmpt(p.dataR);

            // исправление налих ошибок первоначального кода и базы
            FillNullToDefault();

            // Accepting here makes the loaded data and the defaults filled just above the
            // baseline. Edits made by the corrections below stay pending as row changes.
            plds.AcceptChanges();

            CorrectionSession();
            CorrectionHoursType();
            CorrectionHours();
            CorrectionPractice();//корректировка видов практик
            CorrectionGIA_CI();//корректировка входа и ГИА
            CorrectionCmptProfile();//корректировка привязки компетенций к видам деятельности
            CorrectionEqualsCmpt();//корректировка совпадения компетенций
            CorrectionSelectVZ();//корректировка расчёта выбранных видов занятий
            CorrectionPSData();//корректировка информации о профстандартах
            FillFacultativeProperty();//заполнение признака - факультативная. Требуется до вызова CorrectionPersonLinks();
            CorrectionPersonLinks(); // Корректировка ссылок на преподавателей
            SortOOP(EduForm, GOS);
            CorrectionPlCmptText();//формирует тексты по структуре для компетенций
            // Records the running application version and the load time in AppInfo.
            AppInfo.CrAppVer = AppInfo.AppVer;
            AppInfo.CrWrite = DateTime.Now;
            // On load, MinAppVersion is filled only when it is null; SaveToDB raises it on every
            // save.
            if (PRow != null && PRow.IsMinAppVersionNull())
            {
                UpdateMinAppVersion();
            }

            return p;
        }

        /// <summary>
        /// Проверка роли текущего пользователя
        /// </summary>
        /// <param name="message">Описание результата проверки</param>
        /// <param name="admin">Признак администратора</param>
        /// <returns>Результат проверки</returns>
        public bool ChkRole(ref string message, ref bool admin)
        {
            return Global.ChkRole(ref message, ref admin);
        }

        /// <summary>
        /// Проверка, есть ли пользователь в БД
        /// </summary>
        /// <param name="username">Логин пользователя</param>
        /// <param name="status">Статус пользователя (код типа пользователя)</param>
        /// <returns>Возвращает значение, указывающее на то, определен ли данный пользователь в БД</returns>
        public bool ChkContainsInDB(out string username, out int status)
        {
            // Checks against the plan row currently loaded in the workspace.
            return Global.ChkContainsInDB(PRow, out username, out status);
        }
        /// <summary>
        /// Raises the plan's MinAppVersion to 40223 but never lowers it. Example: 40100 becomes
        /// 40223, while 40500 stays 40500. The constant is returned even when there is no plan row.
        /// </summary>
        private int UpdateMinAppVersion()
        {
            int cur_min_app_version = 40223;

            if (PRow == null) return cur_min_app_version;
            if (PRow.IsMinAppVersionNull() || PRow.MinAppVersion < cur_min_app_version)
            {
                PRow.MinAppVersion = cur_min_app_version;
            }
            return cur_min_app_version;
        }

        /// <summary>
        /// Выполняет сохранение загруженных данных в БД
        /// </summary>
        /// <returns>Код статуса выполнения операции</returns>
        public Global.SaveStatus SaveToDB()
        {
            // Same as SaveToDB(true): handbooks are cleaned, trustmode is off, and a clash with an
            // existing plan is replaced without asking.
            return SaveToDB(true);
        }

        /// <summary>
        /// Saves a plan file to the database without user interaction and returns "" on success or
        /// the error text otherwise. A non-empty s_cnn replaces the global connection, and a
        /// non-empty year overrides the plan's УчебныйГод. RUPInfo reads the file header first; its
        /// form, programme, GOS and military flag select which handbooks are loaded before the file
        /// itself.
        /// </summary>
        public string SaveToDBFromFile(string file, string year, string s_cnn)
        {
            if (s_cnn != "")
            {
                Global.cnn = new SqlConnection(s_cnn);
            }
            if (!offline)
            {
                // The result is not used here; SaveToDB checks the connection again and reports
                // NotConnect.
                ChkConnect();
            }

            RUPInfo rupInfo = new RUPInfo(file, null, false, false);
            if (rupInfo.FError)
            {
                return rupInfo.Message;
            }
            loadAllHandbooks(false, rupInfo.EduForm, rupInfo.EduProg, rupInfo.GOS, rupInfo.Military);
            // The extension is lower-cased, so ".PLX" is also loaded as a plan file; every other
            // extension goes through the XML import.
            if (Path.GetExtension(file).ToLower() == ".plx")
            {
                LoadFromFile(file);
            }
            else
            {
                ImportXML_VPO(file, rupInfo.Document);
            }
            if (PRow != null)
            {
                if (year != "")
                {
                    PRow.УчебныйГод = year;
                }
            }

            string message = "";
            // This call means hide true, trustmode false and ask_if_replace false, so an existing
            // plan with the same name and year is replaced without a dialog.
            if (SaveToDB(true, ref message) == Global.SaveStatus.OK)
            {
                message = "";
            }

            return message;
        }

        /// <summary>
        /// Выполняет сохранение загруженных данных в БД
        /// </summary>
        /// <param name="hide">Признак необходимости подчищать справочники (выполнять чистку справочников)</param>
        /// <returns>Код статуса выполнения операции</returns>
        public Global.SaveStatus SaveToDB(bool hide)
        {
            string message = "";
            return SaveToDB(hide, ref message, false);
        }

        /// <summary>
        /// Выполняет сохранение загруженных данных в БД
        /// </summary>
        /// <param name="hide">Признак необходимости подчищать справочники (выполнять чистку справочников)</param>
        /// <param name="message">Описание ошибки над которой выполнялась операция</param>
        /// <returns>Код статуса выполнения операции</returns>
        public Global.SaveStatus SaveToDB(bool hide, ref string message)
        {
            return SaveToDB(hide, ref message, false);
        }

        /// <summary>
        /// Выполняет сохранение загруженных данных в БД
        /// </summary>
        /// <param name="hide">Признак необходимости подчищать справочники (выполнять чистку справочников)</param>
        /// <param name="trustmode">Режим доверия - при нём проверка структуры строк после сохранения отключается</param>
        /// <returns>Код статуса выполнения операции</returns>
        public Global.SaveStatus SaveToDB(bool hide, bool trustmode)
        {
            string message = "";
            return SaveToDB(hide, ref message, trustmode);
        }

        /// <summary>
        /// Выполняет сохранение загруженных данных в БД
        /// </summary>
        /// <param name="hide">Признак необходимости подчищать справочники (выполнять чистку справочников)</param>
        /// <param name="message">Описание ошибки над которой выполнялась операция</param>
        /// <param name="trustmode">Режим доверия - при нём проверка структуры строк после сохранения отключается</param>
        /// <returns>Код статуса выполнения операции</returns>
        public Global.SaveStatus SaveToDB(bool hide, ref string message, bool trustmode)
        {
            // Asking before a replace depends on hide: hide false asks, hide true replaces
            // silently.
            return SaveToDB(hide, ref message, trustmode, !hide);
        }

        /// <summary>
        /// Writes the loaded plan to the server and returns a status. It first checks, in order,
        /// that constraints hold, the server is reachable, the database structure is current and
        /// the year is set. It then synchronises handbooks (hide) or refuses when they need
        /// syncing. Next it resolves an existing plan with the same name and sets the load status.
        /// Handbooks, plan and log are written in one transaction; continuity data, old-row
        /// removal, conversion and cleaning follow after the commit. message tracks the current
        /// stage and is reported as the likely error place.
        /// </summary>
        public Global.SaveStatus SaveToDB(bool hide, ref string message, bool trustmode, bool ask_if_replace)
        {
            string plFileName = "";
            if (PRow != null && !PRow.IsИмяФайлаNull())
            {
                plFileName = PRow.ИмяФайла;
            }
            try
            {
                // Setting EnforceConstraints to true throws when plds holds violating rows; that
                // is how broken data is caught before any server work.
                plds.EnforceConstraints = true;
            }
            catch (Exception exc)
            {
                string err = Global.CheckConstrainsText(plds);
                message = "Не удаётся сохранить план " + plFileName + " в базу. \r\n" + exc.Message + (err != "" ? "Выявлены следующие проблемы:\r\n" + err : "") + "\r\nВы можете сохранить план в файл, а когда проблема будет устранена, сохранить его в базу.";
                MsgBox?.Invoke("Ошибка", message, MessageBoxButtons.OK, MessageBoxIcon.Stop);
                return Global.SaveStatus.Error;
            }
            if (offline || !ChkConnect())
            {
                message = "База данных недоступна, попробуйте переподключиться и повторить сохранение плана. \r\nВы можете сохранить план в файл, а когда проблема будет устранена, сохранить его в базу.";
                MsgBox?.Invoke("Ошибка", message, MessageBoxButtons.OK, MessageBoxIcon.Stop);
                return Global.SaveStatus.NotConnect;
            }
            // Also refused when the plan uses TypeViewIndex 2 but the server's ПараметрыПлана has
            // no TypeViewIndex column. A null column list from TableHasColsInDB counts as missing,
            // via ?? false.
            if (!Global.CheckVerDB() || (!(PParamRow.IsTypeViewIndexNull()) && PParamRow.TypeViewIndex == 2 && !(Global.TableHasColsInDB(plds.ПараметрыПлана, Global.cnn)?.Contains("TypeViewIndex") ?? false)))
            {
                message = "Структура базы данных 'Деканат' устарела, для корректной работы требуется её обновление. \r\nПожалуйста, проведите обновление структуры базы на сервере при помощи программы UserManager или утилиты обновления\r\nВы можете сохранить план в файл, а когда проблема будет устранена, сохранить его в базу.";
                MsgBox?.Invoke("Ошибка", message, MessageBoxButtons.OK, MessageBoxIcon.Stop);
                return Global.SaveStatus.Error;
            }
            // MinAppVersion is raised before writing, so the stored plan always carries at least
            // the current minimum.
            UpdateMinAppVersion();
            // A year made only of spaces counts as missing.
            if (PRow.IsУчебныйГодNull() || PRow.УчебныйГод.Trim() == "")
            {
                message = "Не указан учебный год. Сохранение плана прервано.";
                MsgBox?.Invoke("Ошибка", message, MessageBoxButtons.OK, MessageBoxIcon.Stop);
                return Global.SaveStatus.Error;
            }

            #region Сохранение основной части в БД
            // The text of ИзмененияВнесены is kept so the catch can put the value back if the save
            // fails.
            string changed = PRow["ИзмененияВнесены"].ToString();
            SqlConnection cn = Global.cnn;
            SqlTransaction tran = null;
            string table_name = "";
            // The plan code is captured before any save step; it is the id later passed to
            // SavePreemInfo.
            int pl_id = PRow.Код;
            try
            {
                #region синхронизация справочников

                if (hide)
                {
                    message = "Сохранение справочников: сброс всех справочников, кроме ООП, Компетенции и ВидыДеятельности...";
                    // AcceptChanges turns Added rows into Unchanged and drops Deleted ones, so
                    // none of these pending changes remain to be written to the server.
                    plds.псХарактеристикиФункций.AcceptChanges();//удаление всех псХарактеристикиФункций, добавленных в локальной базе для первоначальной синхронизации
                    plds.псТипыХарактеристикФункции.AcceptChanges();
                    plds.псФункции.AcceptChanges();
                    plds.псОбобщенныеФункции.AcceptChanges();
                    plds.псСтандарты.AcceptChanges();
                    plds.псГруппы.AcceptChanges();
                    plds.Треки.AcceptChanges();//удаление всех tреков, добавленных в локальной базе для первоначальной синхронизации

                    bool enforceConstrainsTemp = plds.EnforceConstraints;
                    // Constraints are off while handbooks are replaced by server content, since
                    // rows may briefly reference codes that are absent.
                    plds.EnforceConstraints = false;

                    // Every synchronised handbook except the four named on the next line is
                    // reloaded from the server by UseHandbookFromDB.
                    foreach (DataTable hb in HandbooksForSync(false))
                    {
                        if (hb.TableName == "ООП" || hb.TableName == "Компетенции" || hb.TableName == "ВидыДеятельности" || hb.TableName == "СправочникВидыРабот") continue;
                        message = "Сохранение справочников: сброс справочника: " + hb.TableName;
                        Global.UseHandbookFromDB(hb, cn);
                    }

                    message = "Сохранение справочников: проверка ограничений";
                    try
                    {
                        // Re-enabling validates the reloaded handbooks; a violation aborts the
                        // save with the list of problems.
                        plds.EnforceConstraints = enforceConstrainsTemp;
                    }
                    catch
                    {
                        message = "Сохранение плана прервано, т.к. во время синхронизации справочников произошла ошибка проверки целостности данных: " + "\r\n" + Global.CheckConstrainsText(plds);

                        MsgBox?.Invoke("Ошибка", message, MessageBoxButtons.OK, MessageBoxIcon.Stop);
                        return Global.SaveStatus.Error;
                    }

                    message = "Сохранение справочников: ООП";
                    // Loops run backwards because removing a row shifts later indexes, while rows
                    // below i are unaffected. Unlinked ООП and СправочникВидыРабот rows are only
                    // accepted, whereas unlinked ВидыДеятельности and Компетенции rows are
                    // removed. Linked rows go to HideCorrectionHBRow.
                    for (int i = plds.ООП.Count - 1; i >= 0; i = i - 1)
                    {
                        if (plds.ООП[i].RowState != DataRowState.Deleted)
                        {
                            if (!Global.HasLink(plds.ООП[i]))
                            {
                                plds.ООП[i].AcceptChanges();
                            }
                            else
                            {
                                Global.HideCorrectionHBRow(plds.ООП[i], true, cn);
                            }
                        }
                    }

                    message = "Сохранение справочников: ВидыДеятельности";
                    for (int i = plds.ВидыДеятельности.Count - 1; i >= 0; i = i - 1)
                    {
                        if (plds.ВидыДеятельности[i].RowState != DataRowState.Deleted)
                        {
                            if (!Global.HasLink(plds.ВидыДеятельности[i]))
                            {
                                plds.ВидыДеятельности.RemoveВидыДеятельностиRow(plds.ВидыДеятельности[i]);
                            }
                            else
                            {
                                Global.HideCorrectionHBRow(plds.ВидыДеятельности[i], true, cn);
                            }
                        }
                    }
                    message = "Сохранение справочников: Компетенции";

                    for (int i = plds.Компетенции.Count - 1; i >= 0; i = i - 1)
                    {
                        if (plds.Компетенции[i].RowState != DataRowState.Deleted)
                        {
                            if (!Global.HasLink(plds.Компетенции[i]))
                            {
                                plds.Компетенции.RemoveКомпетенцииRow(plds.Компетенции[i]);
                            }
                            else
                            {
                                Global.HideCorrectionHBRow(plds.Компетенции[i], true, cn);
                            }
                        }
                    }
                    message = "Сохранение справочников: СправочникВидыРабот";
                    for (int i = plds.СправочникВидыРабот.Count - 1; i >= 0; i = i - 1)
                    {
                        if (plds.СправочникВидыРабот[i].RowState != DataRowState.Deleted)
                        {
                            if (!Global.HasLink(plds.СправочникВидыРабот[i]))
                            {
                                plds.СправочникВидыРабот[i].AcceptChanges();
                            }
                            else
                            {
                                Global.HideCorrectionHBRow(plds.СправочникВидыРабот[i], true, cn);
                            }
                        }
                    }
                }
                else
                {
                    // Without hide nothing is reloaded; if handbooks are out of sync, NeedSync is
                    // returned and nothing is written.
                    if (NeedSyncHandbooks())
                    {
                        message = "Один или несколько справочников не синхронизированы! Синхронизируйте справочники.";
                        return Global.SaveStatus.NeedSync;
                    }
                }
                #endregion

                message = "Подготовка данных к обновлению в базе";

                #region подготовка справочника "Планы" и сохранение его изменений в БД
                // replaced tells GetLogData that an existing server plan was overwritten;
                // oldstatus keeps that plan's СтатусВНагрузке.
                bool replaced = false;
                int oldstatus = 0;
                if (PRow != null)
                {
                    if (PRow.IsКодТипаПланаNull())
                    {
                        PRow.КодТипаПлана = 0;
                    }

                    DataTable existed_data = null; ;
                    // This check runs unless trustmode is on and the row is Added with a
                    // non-positive Код. It looks for this exact plan (same Код, year and file) on
                    // the server. AsCopy is called when that plan is absent, and always when
                    // trustmode is off.
                    if (!trustmode || PRow.RowState == DataRowState.Modified || PRow.RowState == DataRowState.Unchanged || (PRow.RowState == DataRowState.Added && PRow.Код > 0))
                    {
                        //проверка наличия плана с таким именем в той же базе
                        SqlDataAdapter da_plan = new SqlDataAdapter("SELECT Код, УчебныйГод, ИмяФайла, СтатусВНагрузке FROM Планы WHERE " + (PRow.IsУчебныйГодNull() ? "УчебныйГод is null" : "УчебныйГод = @year") + " AND ИмяФайла = @file AND Код = " + PRow.Код.ToString(), cn);
                        if (!PRow.IsУчебныйГодNull())
                        {
                            da_plan.SelectCommand.Parameters.AddWithValue("@year", PRow.УчебныйГод);
                        }
                        da_plan.SelectCommand.Parameters.AddWithValue("@file", PRow.ИмяФайла);
                        existed_data = plds.Планы.Clone();
                        da_plan.Fill(existed_data);
                        if (existed_data.Rows.Count == 0 || !trustmode)
                        {
                            //режим защиты доверии - при нём проверка имени не нужна, будет быстрее работать
                            AsCopy();
                        }
                    }
                    // For a new plan, any server plan with the same year and file name counts as a
                    // clash, whatever its Код.
                    if (PRow.RowState == DataRowState.Added)
                    {
                        SqlDataAdapter da_plan = new SqlDataAdapter("SELECT Код, УчебныйГод, ИмяФайла, СтатусВНагрузке FROM Планы WHERE " + (PRow.IsУчебныйГодNull() ? "УчебныйГод is null" : "УчебныйГод = @year") + " AND ИмяФайла = @file", cn);
                        if (!PRow.IsУчебныйГодNull())
                        {
                            da_plan.SelectCommand.Parameters.AddWithValue("@year", PRow.УчебныйГод);
                        }
                        da_plan.SelectCommand.Parameters.AddWithValue("@file", PRow.ИмяФайла);
                        existed_data = plds.Планы.Clone();
                        da_plan.Fill(existed_data);
                        if (existed_data.Rows.Count > 0)
                        {
                            // TryParse leaves oldstatus at 0 when the stored status is null or not
                            // numeric.
                            int.TryParse(existed_data.Rows[0]["СтатусВНагрузке"].ToString(), out oldstatus);
                            if (ask_if_replace)
                            {
                                if (System.Windows.Forms.MessageBox.Show("План с именем '" + PRow.ИмяФайла + "' уже имеется" + (PRow.IsУчебныйГодNull() ? "" : " в учебном году '" + PRow.УчебныйГод + "'") + ". \r\n\r\nХотите обновить его (ОК)? Иначе измените имя плана и повторите операцию.", "Ошибка", MessageBoxButtons.OKCancel, MessageBoxIcon.Stop) == DialogResult.Cancel)
                                {
                                    // Cancel returns SaveStatus.OK although nothing from the plan
                                    // has been written.
                                    return Global.SaveStatus.OK;
                                }
                                ReplacePlan(Convert.ToInt32(existed_data.Rows[0]["Код"]), ref table_name, cn);
                            }
                            else
                            {
                                ReplacePlan(Convert.ToInt32(existed_data.Rows[0]["Код"]), ref table_name, cn);
                            }
                            replaced = true;
                        }
                    }
                }
                // Outside trustmode, the status becomes 1 when the replaced plan had status 2, and
                // -7 otherwise. Example: a Modified plan never enters the clash branch, so
                // oldstatus stays 0 and the status is -7.
                if (!trustmode)
                {
                    if (oldstatus == 2)//если план был уже введён - нельзя удалять запись об этом
                    {
                        PRow.СтатусВНагрузке = 1;
                    }
                    else if (PRow.IsСтатусВНагрузкеNull() || PRow.СтатусВНагрузке != -7)
                    {
                        PRow.СтатусВНагрузке = -7;
                    }
                }

                #endregion

                // Upd reports progress in percent: 10, 15, 70, 95 and 100 along the save, and 0
                // after a failure.
                Upd?.Invoke(10);
                message = "Корректировка данных...";

                // Corrections and cleanup run before the transaction starts, so they never hold
                // server locks.
                DifferentCorrect(trustmode);

                Upd?.Invoke(15);

                #region сохранение справочников, планов и тарификации
                // Handbooks, plan tables and log data share this transaction; an exception before
                // Commit rolls all of them back.
                tran = cn.BeginTransaction();

                // сохранение изменений в справочниках
                message = "Сохранение данных.";
                if (hide)
                {
                    SaveHandbooks(cn, tran);
                }
                //формируем лог данных для записи, если у нас восстановление
                List<clsLogData> alldata = Global.GetLogData(this, replaced);

                // сохранение плана
                clsPlans.Save(this, cn, tran, ref table_name);

                //восстановление лога
                Global.SaveLogData(alldata, tran);
                
                // Every later step runs outside the transaction. If one throws, the catch still
                // reports Error; the Rollback there throws on the committed transaction, that
                // exception is swallowed, and the committed rows stay.
                tran.Commit();
                // Lets the window process pending messages between the committed write and the
                // remaining stages.
                Application.DoEvents();
                #endregion

                Upd?.Invoke(70);

                # region сохранение данных преемственности
                message = "Сохранение данных преемственности...";
                SavePreemInfo(pl_id);
                #endregion

                message = "Сборка мусора...";
                // Uses the first row of plds.Планы, not PRow.
                DeleteOldRow(plds.Планы[0].Код);

                // ConvertToOldStruct returns error text, or "" on success. An error is shown, but
                // the save still finishes with OK, and message is overwritten at the end.
                message = ConvertToOldStruct();
                if (message != "")
                {
                    MsgBox?.Invoke("Ошибка", "Во время конвертации данных в старую структуру произошла ошибка: " + "\r\n" + message, MessageBoxButtons.OK, MessageBoxIcon.Stop);
                }


                Upd?.Invoke(95);
                message = "Очистка мусора...";
                TrashCleaner();
                Upd?.Invoke(100);
                #endregion
            }
            catch (Exception e)
            {
                try
                {
                    // Rollback errors, including the one raised on an already committed
                    // transaction, are ignored so the original error can be reported.
                    if (tran != null) { tran.Rollback(); }
                    Upd?.Invoke(0);
                }
                catch (Exception)
                {
                    ;
                }
                DateTime dt;
                // An empty or unparsable original value is left as the failed save changed it.
                if (changed != "" && DateTime.TryParse(changed, out dt))
                {
                    PRow["ИзмененияВнесены"] = dt;
                }
                // Example: a failure while writing handbooks adds "Возможное место ошибки:
                // Сохранение данных.//" followed by whatever table_name holds.
                message = "Не удаётся сохранить план " + plFileName + " в базу. \r\n" + e.Message + "\r\nВы можете сохранить план в файл, а когда проблема будет устранена, сохранить его в базу." + ((message != "" || table_name != "") ? "\r\nВозможное место ошибки: " + message + "//" + table_name : "");
                MsgBox?.Invoke("Ошибка", message, MessageBoxButtons.OK, MessageBoxIcon.Stop);

                return Global.SaveStatus.Error;
            }

            // The connection is closed here after a successful save; the earlier returns and the
            // catch do not close it.
            cn.Close();

            // Accepting marks the saved state as the new baseline, so a later save starts with no
            // pending changes.
            plds.AcceptChanges();

            message = "План успешно сохранён!";
            return Global.SaveStatus.OK;
        }

        /// <summary>
        /// Проверяет, вносились ли изменения с момента открытия плана
        /// </summary>
        /// <param name="message"></param>
        /// <returns></returns>
        public SaveStatus WasEditedOther(ref string message)
        {

            return Global.WasEditedOther(PRow, ref message, false);
        }

        /// <summary>
        /// Выполняет физическое удаление плана и сопутстсвующей ему информации
        /// из БД 
        /// </summary>
        public bool DeleteFromDB()
        {
            // The message from Global.DeleteFromDB is shown only when deletion fails.
            string message = "";
            if (Global.DeleteFromDB(PRow, ref message))
            {
                return true;
            }
            else
            {
                MsgBox?.Invoke("Ошибка", message, MessageBoxButtons.OK, MessageBoxIcon.Stop);
                return false;
            }
        }

        private void TrashCleaner()
        {
            // Deletes grid cells and new-grid rows whose graph code is not referenced by any row
            // of Планы.
            Global.ExecuteNonQuery(@"DELETE FROM ПланыГрафикиЯчейки WHERE NOT EXISTS (Select КодГрафика From dbo.Планы where КодГрафика = ПланыГрафикиЯчейки.КодГрафика)", null); ;
            Global.ExecuteNonQuery(@"DELETE FROM ПланыНовыеГрафики WHERE NOT EXISTS (Select КодГрафика From dbo.Планы where КодГрафика = ПланыНовыеГрафики.Код)", null); ;
        }

        public Global.SaveStatus DeleteFromDB(int plId)
        {
            return Global.SaveStatus.OK;
        }

        /// <summary>
        /// Prepares plds for a database save. Outside trustmode, handbook rows of every plan table
        /// are first adjusted by HideCorrectionHBDT, and a failure on one table does not stop the
        /// next. The cleanup steps then run in order inside a single try.
        /// </summary>
        private void DifferentCorrect(bool trustmode)//корректировка - разная, когда сохраняем в базу и когда в файл
        {
            if (!trustmode)
            {
                //скрытие неактуальных справочников (должна быть отдельная проверка, осуществляющая селект из таблицы - для ускорения работы, ибо эта проверка более долгая, чем селекты)
                foreach (DataTable tb in Global.GetTablesForPlan(plds))
                {
                    // Код большой но на скорости не сказывается
                    try
                    {
                        Global.HideCorrectionHBDT(tb, false, Global.cnn);
                    }
                    catch (Exception)
                    {
                        ;
                    }
                }
            }

            // удаление пустых планових циклов и видов деятельности и дисциплин и строк распределения и видов практик, созданных по ошибке

            try
            {
                // Cycles belonging to any other plan are deleted.
                DeleteAllRows(plds.ПланыЦиклы.Select("КодПлана<>" + PRow.Код.ToString()));

                DeleteAllRows(plds.ПланыВидыДеятельности.Select("КодООП is null"));//удаляем все вид. деятельности, где не указан ООП, чтобы не было дублей

                // A row is deleted when all five values are null or zero. Example: Количество 0,
                // Недель null and the rest 0 is deleted, while Дней 1 keeps the row.
                DeleteAllRows(plds.ПланыНовыеЧасы.Select("IsNull(Количество,0)=0 and IsNull(Недель,0)=0 and IsNull(Дней,0)=0 and IsNull(Переаттестовано,0)=0 and IsNull(ТипКомиссии,0)=0"));

                // Deleted rows are skipped because reading their fields throws
                // DeletedRowInaccessibleException, and calling Delete again is pointless.
                for (int i = plds.ПланыПрофСтандарты.Rows.Count - 1; i >= 0; i = i - 1)//если профстандарт не привязан - удаляется
                {
                    if (plds.ПланыПрофСтандарты[i].RowState != DataRowState.Detached && plds.ПланыПрофСтандарты[i].RowState != DataRowState.Deleted)
                    {
                        if (plds.ПланыПрофСтандарты[i].IsКодПСNull() && plds.ПланыПрофСтандарты[i].IsКодГруппыПСNull())
                        {
                            plds.ПланыПрофСтандарты[i].Delete();
                        }
                    }
                }

                foreach (dsSOLBEFEN.ПланыСтрокиRow prw in plds.ПланыСтроки)
                {
                    if (prw.RowState != DataRowState.Detached && prw.RowState != DataRowState.Deleted)
                    {
                        // Lines without an OOP inherit the plan's OOP when the plan has one.
                        if (prw.IsКодООПNull() && PRow != null && !PRow.IsКодООПNull())
                        {
                            prw.КодООП = PRow.КодООП;
                        }
                    }
                }


                for (int i = plds.ПланыПрофили.Rows.Count - 1; i >= 0; i = i - 1)//если профиль не указан - удаляется
                {
                    if (plds.ПланыПрофили[i].RowState != DataRowState.Detached && plds.ПланыПрофили[i].RowState != DataRowState.Deleted)
                    {
                        if (plds.ПланыПрофили[i].IsКодООПNull())
                        {
                            plds.ПланыПрофили[i].Delete();
                        }
                    }
                }

                DeleteEmptyPlVD(plds);//удаление ненужных видов деятельности с пустыми ссылочными полями, потому что в новом интерфейсе не предусмотрены позициии для их выбора

                DeleteEmptyPlPartition(plds);//удаление ненужных разделов практик с пустыми ссылочными полями, потому что в новом интерфейсе не предусмотрены позициии для их выбора

                // Contingent rows are checked against the current plan row.
                DeleteIncorrectContingent(plds, PRow);

                TrueStringCmpt(plds);//убирает перевод строки в конце, если он был

                //предУчебное достаточно удалить, если нет ни одной записи в документе об окончании
                DeleteAllRows(plds.ПредОбразование.Select("Trim(ISNull(НаименованиеДокумента, '')) = ''"));
            }
            catch
            {
                // An exception in any cleanup step skips all the steps after it without a message,
                // and the save goes on.
                ;
            }
        }
        #endregion

        #region Перемещение/восстановление из/в таблицы Удалённые

        /// <summary>
        /// Перемещает план и во всех таблицах, где есть ссылка по коду на план, записи с этим кодом, 
        /// заносит информацию о плане в таблицу Удалённые
        /// </summary>
        /// <param name="min_id">Код, больше которого не должно быть кодов в перемещаемой таблице</param>
        public void AsCopy(int min_id = 0)
        {
            // SaveToDB calls this with the default min_id of 0.
            Global.AsCopy(plds, min_id);
        }

        /// <summary>
        /// Восстанавливает из таблицы 'Удалённые' план и во всех таблицах, где есть 
        /// ссылка по коду на план, записи с этим кодом
        /// </summary>
        public void AsDelete()
        {
            Global.AsDelete(plds);
        }
        #endregion
    }
}
