using System;
using System.Data;
using System.Linq;
using System.Collections.Generic;
using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.XtraEditors;
using DevExpress.XtraGrid;
using DevExpress.XtraGrid.Views.Base;
using DevExpress.XtraGrid.Views.Grid;
using DevExpress.XtraGrid.Columns;
using SOLBEFEN;
using DevExpress.XtraGrid.Views.Grid.ViewInfo;
using DevExpress.XtraEditors.Controls;
using System.Data.SqlClient;
using System.Reflection;
using System.Diagnostics;
using DRANOLOR.classes;
using System.ComponentModel;
using System.IO;

namespace DRANOLOR
{
    public partial class ucMoveRPD : UserControl
    {
        /// <summary>
        /// Backing table for the grid. ObjectID1/ObjectName1 describe the source plan and
        /// ObjectID2/ObjectName2 the target plan. Status is a percentage, Error is a
        /// Global.SaveStatus cast to int, and Info holds the message text for the row.
        /// </summary>
        DataTable src_tbl;

        #region Делегаты и события
        /// <summary>
        /// The host assigns this callback so the control can ask to be closed; bClose_Click passes
        /// 0 and reports an error if nothing is assigned.
        /// </summary>
        public delegate void CloseForm(int op);
        public CloseForm Close;
        public delegate void StartOperation(List<clsChangeObj> lstO);
        public StartOperation Start;
        #endregion

        /// <summary>
        /// Guard shared by the two year-changed handlers: while one handler is adjusting the other
        /// combo, the other handler's adjusting step is skipped, so the two do not keep resetting
        /// each other.
        /// </summary>
        bool filldata = false;
        /// <summary>
        /// Plan-discipline rows are loaded from the database on the first bEdit click and reused by
        /// every later discipline dialog.
        /// </summary>
        dsSOLBEFEN.ПланыДисциплиныDataTable disc_dt = new dsSOLBEFEN.ПланыДисциплиныDataTable();

        public ucMoveRPD()
        {
            // Must run first, because gcChngObj and the year combos used below are created here.
            InitializeComponent();

            
            src_tbl = new DataTable();
            // Column names must match the grid columns' FieldName values and the designer format
            // conditions "Error == 4" and "Error == 6", which colour rows by Error.
            src_tbl.Columns.Add("Sel", Type.GetType("System.Boolean"));
            src_tbl.Columns.Add("ObjectType", Type.GetType("System.String"));
            src_tbl.Columns.Add("ObjectIdCl", Type.GetType("System.String"));
            src_tbl.Columns.Add("ObjectID1", Type.GetType("System.Int32"));
            src_tbl.Columns.Add("ObjectID2", Type.GetType("System.Int32"));
            src_tbl.Columns.Add("ObjectName1", Type.GetType("System.String"));
            src_tbl.Columns.Add("ObjectName2", Type.GetType("System.String"));
            src_tbl.Columns.Add("Status", Type.GetType("System.Int32"));
            src_tbl.Columns.Add("Error", Type.GetType("System.Int32"));
            src_tbl.Columns.Add("Info", Type.GetType("System.String"));
            // Binding happens before FillYears, because setting the combo values there already
            // fires the year handlers.
            gcChngObj.DataSource = src_tbl;
            FillYears();

            // From here on, every new row (from the grid's new-item row, from SelectObject or from
            // auto-fill) starts selected and has an empty Info.
            src_tbl.TableNewRow += new DataTableNewRowEventHandler(Table_NewRow);
        }

        /// <summary>
        /// Sel = 1 puts a new pair into the next run at once. Info starts as "" instead of DBNull,
        /// so the tooltip and the report show empty text.
        /// </summary>
        static void Table_NewRow(object sender, DataTableNewRowEventArgs e)
        {
            if (e.Row != null)
            {
                e.Row["Sel"] = 1;
                e.Row["Info"] = "";
            }
        }

        #region StartOp
        void StartOp()
        {
            // Commits any cell still being edited, so that the Sel filter below sees the current
            // checkbox values.
            CloseOpenEditor();

            DataRow dr = null;
            clsChangeObj co = null;
            string err = "";

            // Serves only as an early exit when nothing is selected; the loop re-checks Sel row by
            // row.
            DataRow[] drs = src_tbl.Select("Sel = 1");
            if (drs.Length == 0)
            {
                XtraMessageBox.Show("Отсутствуют выбранные записи. Операция отменена", "Отмена", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }

            // Only users holding the "Администратор-РПД" role may run the transfer.
            if (!Global.ContainsRole("Администратор-РПД"))
            {
                XtraMessageBox.Show("Вы не обладаете необходимыми правами для совершения операции. По вопросам выделения необходимых прав обращайтесь к администратору системы.", "Отказ", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }

            if (XtraMessageBox.Show("Вы действительно хотите выполнить перенос РПД для указанных пар планов?", "Подтвердите операцию", MessageBoxButtons.YesNo, MessageBoxIcon.Question) != DialogResult.Yes) return;

            Assembly a = null;
            object ImportManager = null;
            MethodInfo mi = null;
            object[] param = null;
            // The import code comes from an assembly in the install folder's Dat\Bin directory. It
            // is loaded only if the file exists.
            string path = Global.GetInstallPath() + "\\Dat\\Bin\\MMISRP.dll";
            if (System.IO.File.Exists(path)) a = Assembly.LoadFrom(path);
            if (path != null)
                try
                {
                    Type t = a.GetType("ELTARIOLab.RPD.RPDManager");
                    // The constructor signature must be (int, ConnectionStringSettings, ref
                    // string), and ImportRPs must be (int[,], ref string, int, int). A mismatch
                    // leaves ci or mi null.
                    ConstructorInfo ci = t.GetConstructor(new Type[] { typeof(int), typeof(System.Configuration.ConnectionStringSettings), typeof(string).MakeByRefType() });
                    // Reflection writes by-ref results back into the argument array, so any
                    // message the constructor sets ends up in param[2].
                    param = new object[] { Global.UserId, new System.Configuration.ConnectionStringSettings("SqlConnect", Global.ConnectionString(), "System.Data.SqlClient"), err };
                    ImportManager = ci.Invoke(param);
                    mi = t.GetMethod("ImportRPs", new Type[] { typeof(int[,]), typeof(string).MakeByRefType(), typeof(int), typeof(int) });
                }
                catch (Exception) { }
            // Every reflection failure above is swallowed, so a missing file, a missing type and a
            // constructor exception all lead to this same refusal.
            if (ImportManager == null || mi == null)
            {
                XtraMessageBox.Show("Перенос РПД не возможен, т.к. недоступен соответствующий модуль\r\n" + err, "Отказ", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }

            // The original cursor is kept so it can be restored after the loop.
            Cursor c = Cursor;
            Cursor = Cursors.WaitCursor;

            Stopwatch stopWatch = new Stopwatch();
            stopWatch.Start();

            List<clsLogData> logDatas = new List<clsLogData>();
            int[,] rp_pl = null;

            Global.SaveStatus status = Global.SaveStatus.OK;
            DataRow duprow = null;
            object result = null;
            // Runs over grid data row handles in view order, so sorting and filtering affect which
            // rows run and in what order. Each row is focused because UpdateRow works only on the
            // focused row.
            for (int r = 0; r < gvChngObj.DataRowCount; r++)
            {
                err = "";
                status = Global.SaveStatus.OK;
                gvChngObj.FocusedRowHandle = r;

                duprow = (gvChngObj.GetRow(gvChngObj.FocusedRowHandle) as DataRowView).Row;
                // Skips unselected rows and rows already at Status 100. Finished or ignored rows
                // are not re-run until ClearState sets Status back to 0.
                if (duprow.IsNull("Sel") || !Convert.ToBoolean(duprow["Sel"]) || Global.GetValueIsDBNull(duprow["Status"]) == 100) continue;
                dr = gvChngObj.GetDataRow(r);
                // The clsChangeObj serves only to check that both plan IDs are filled in correctly
                // before any work is done.
                co = new clsChangeObj("Планы", dr["ObjectIdCl"].ToString(), dr["ObjectID1"], dr["ObjectID2"], 0, "");
                if (co.IsCorrect() != 1)
                {
                    // An invalid row is still marked complete, with Error = Cancel, which the
                    // Status column shows as "Проигнорирован".
                    UpdateRow(100);
                    duprow["Error"] = (int)Global.SaveStatus.Cancel;
                    duprow["Info"] = "Неверно заполнены данные! Запись проигнорирована";
                    continue;
                }
                // 20% marks the row as started before the slow plan loading begins.
                UpdateRow(20);
                clsWorkSpace ws = null;
                if (ImportManager != null && mi != null)
                {
                    // Returns null when either plan fails to load or no line matched. err carries
                    // the reason, along with the list of disciplines not found.
                    rp_pl = GetRPArray((int)co.ObjectID1, (int)co.ObjectID2, ref err, ref ws);
                    if (rp_pl == null)
                    {
                        status = Global.SaveStatus.Error;
                    }
                    else
                    {
                        // Target rule mapping: rbKillRP → 2, rbNoMove → 1, rbAddRP → 0. The last
                        // argument is 1 when only the last program is moved and 0 when all are.
                        // param[1] receives the import's by-ref message.
                        param = new object[] { rp_pl, "", rbKillRP.Checked ? 2 : (rbNoMove.Checked ? 1 : 0), rbMoveLast.Checked ? 1 : 0 };
                        try
                        {
                            result = mi.Invoke(ImportManager, param);
                            // A non-empty import message makes the row an Error. Otherwise, text
                            // left in err by GetRPArray (unmatched disciplines) makes it a
                            // Warning.
                            if (param[1] != null && param[1].ToString() != "")
                            {
                                status = Global.SaveStatus.Error;
                                err = "Во время переноса РПД возникли проблемы:\r\n" + param[1].ToString();
                            }
                            else if (err != "") status = Global.SaveStatus.Warning;

                            // When the import returns a DataTable, each row with a non-empty log
                            // column adds a line to err and sets the status to Warning.
                            if (result is DataTable)
                            {
                                DataRow[] drs_err = (result as DataTable).Select("ISNULL(log, '') <> ''");
                                if (drs_err.Length > 0)
                                {
                                    status = Global.SaveStatus.Warning;
                                    if (err == "") err = "Во время переноса РПД возникли проблемы:\r\n";
                                    // Each line is showDiscName, or, when that is empty, the
                                    // discipline name looked up by srcRupRowId in the source
                                    // workspace, then " / " and the log text.
                                    foreach (DataRow dre in drs_err)
                                        err += dre["showDiscName"].ToString()
                                         + (dre["showDiscName"].ToString() == "" && ws != null && int.TryParse(dre["srcRupRowId"].ToString(), out int irpid) ? ws.plds.ПланыСтроки.FindByКод(irpid)?.Дисциплина : "")
                                         + " / " + dre["log"]?.ToString() + "\r\n";
                                }
                            }
                        }
                        catch (Exception ecr)
                        {
                            // An exception from the import marks only this row as an Error; the
                            // loop goes on to the next pair.
                            status = Global.SaveStatus.Error;
                            err = "Во время переноса РПД возникли проблемы:\r\n" + ecr.Message;
                        }
                    }
                }
                else
                {
                    status = Global.SaveStatus.Error;
                    err = "Не удалось выполнить перенос РПД, т.к. недоступен соответствующий модуль";
                }
                // The row is set to 100 whatever the outcome; Error decides whether it reads as
                // success, warning or ignored.
                UpdateRow(100);
                
                duprow["Error"] = (int)status;
                duprow["Info"] = err;
                // Lets the grid repaint between pairs, so progress is visible during a long run.
                Application.DoEvents();
            }

            // Passes the collected log entries to the shared logger in a single call after the
            // loop.
            Global.SaveLogData(logDatas);

            Cursor = c;

            stopWatch.Stop();
            // Example: 125.7 s gives min = 2 and sec = (int)(125.7 − 120) = 5, shown as "2 мин 5
            // сек."; under 60 s the minutes part is left out.
            int min = (int)stopWatch.Elapsed.TotalSeconds / 60;
            int sec = (int)(stopWatch.Elapsed.TotalSeconds - min * 60);
            XtraMessageBox.Show("Операция завершена. Время выполнения: " + (min > 0 ? min.ToString() + " мин " : "") + sec.ToString() + " сек.", "Результат", MessageBoxButtons.OK, MessageBoxIcon.Information);
        }

        /// <summary>
        /// Clamps the percentage into 0–100 (120 becomes 100, −5 becomes 0) and writes it to the
        /// focused row.
        /// </summary>
        void UpdateRow(int perc)
        {
            DataRow dr = (gvChngObj.GetRow(gvChngObj.FocusedRowHandle) as DataRowView).Row;
            if (dr == null) return;
            if (perc < 0) perc = 0;
            if (perc > 100) perc = 100;
            dr["Status"] = perc;
            // Pushes the change into the table, then repaints so the progress bar updates at once.
            gvChngObj.UpdateCurrentRow();
            gcChngObj.Refresh();
        }

        /// <summary>
        /// Loads both plans and matches each target plan line to a source line via sws.FindDisc.
        /// Returns an n×2 array with the source line Код in column 0 and the target line Код in
        /// column 1. sws is passed by ref so StartOp can later look up discipline names for log
        /// rows.
        /// </summary>
        int[,] GetRPArray(int id_sws, int id_tws, ref string err, ref clsWorkSpace sws)
        {
            sws = new clsWorkSpace(id_sws);
            if (sws == null || sws.PRow == null)
            {
                err = "Не удалось загрузить исходный план";
                return null;
            }
            clsWorkSpace tws = new clsWorkSpace(id_tws);
            if (tws == null || tws.PRow == null)
            {
                err = "Не удалось загрузить конечный план";
                return null;
            }
            Dictionary<int, int> rp_pl = new Dictionary<int, int>();
            Dictionary<string, string> pl_pl = new Dictionary<string, string>();

            dsSOLBEFEN.ПланыСтрокиRow sr = null;

            // Section rows (Раздел_плана) are left out, and lines are taken in Порядок order, so
            // the unmatched list follows plan order.
            DataRow[] drs_tpls = tws.plds.ПланыСтроки.Select("ТипОбъекта <> " + (int)dsSOLBEFEN.ТипыОбъектовПлана.Раздел_плана, "Порядок");
            for (int t = 0; t < drs_tpls.Length; t++)
            {
                dsSOLBEFEN.ПланыСтрокиRow nr = drs_tpls[t] as dsSOLBEFEN.ПланыСтрокиRow;
                // When txtObjects holds names, only target lines whose Дисциплина is in that list
                // take part; an empty list means all lines.
                if (Objects.Count > 0 && !Objects.Contains(nr.Дисциплина)) continue;

                sr = sws.FindDisc(nr);
                if (sr != null)
                {
                    rp_pl.Add(nr.Код, sr.Код);
                    pl_pl.Add(nr.Код.ToString() + "_" + nr.ДисциплинаКод + "_" + nr.Дисциплина, sr.Код.ToString() + "_" + sr.ДисциплинаКод + "_" + sr.Дисциплина);
                }
                else err += (err == "" ? "В исходном плане не найдены рабочие программы для:\r\n" : "") + nr.Дисциплина + "\r\n";
            }
            // No matches at all means nothing to import, and the caller treats this as an Error.
            if (rp_pl.Count == 0) return null;
            // Example: matches {101→7, 102→9} (target→source) give rows [7,101] and [9,102].
            int[,] rpA = new int[rp_pl.Count, 2];
            int i = 0;
            foreach (int key in rp_pl.Keys)
            {
                rpA[i, 0] = rp_pl[key];
                rpA[i, 1] = key;
                ++i;
            }
            return rpA;
        }
        #endregion

        #region Close
        private void bClose_Click(object sender, EventArgs e)
        {
            // Leaves with a message when no host callback has been assigned.
            if (Close == null)
            {
                MessageBox.Show("Не задана точка входа в операцию! Операция невозможна, обратитесь к разработчикам.", "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error);
                return;
            }
            Close(0);
        }

        #endregion Close

        #region ObjectFind

        private void beObject_ButtonClick(object sender, ButtonPressedEventArgs e)
        {
            SelectObject();
        }

        private void beObject_DoubleClick(object sender, EventArgs e)
        {
            SelectObject();
        }

        /// <summary>
        /// In normal mode, writes the chosen plans into the focused column and always returns null.
        /// With only_get_object it returns the first chosen plan and changes no rows.
        /// </summary>
        dsSOLBEFEN.ПланыRow SelectObject(bool only_get_object = false)
        {
            DataRow dr = gvChngObj.GetFocusedDataRow();
            // With no focused data row, a new row is added through the grid (Table_NewRow sets its
            // defaults) and then focused.
            if (dr == null) gvChngObj.AddNewRow();
            dr = gvChngObj.GetFocusedDataRow();
            if (dr == null) return null;

            #region
            // all_set is true when the list already has rows. It is passed to the dialog and stops
            // the year combos from being overwritten below.
            bool all_set = src_tbl.Rows.Count > 0;
            // Picking the source column filters the dialog by the from-year; any other focused
            // column uses the to-year.
            frmPlans frm = new frmPlans(gvChngObj.FocusedColumn.FieldName == "ObjectName2" && !only_get_object, true, null, gvChngObj.FocusedColumn.FieldName == "ObjectName1" ? cmbFromY.EditValue.ToString() : cmbToY.EditValue.ToString(), all_set, false, -1);
            if (frm.ShowDialog() == DialogResult.OK)
            {
                DataRow[] newDr = frm._GetPlans();
                if (only_get_object && newDr.Length > 0) return newDr[0] as dsSOLBEFEN.ПланыRow;
                int plcount = 0;
                foreach (DataRow pr in newDr)
                {
                    // The first chosen plan fills the focused row, and each further plan gets a
                    // fresh row.
                    if (++plcount > 1)
                        dr = src_tbl.NewRow();

                    dr["ObjectIdCl"] = "Код";
                    dr[gvChngObj.FocusedColumn.FieldName] = "[" + pr["УчебныйГод"]?.ToString() + "] " + pr["ИмяФайла"].ToString();
                    // Example: the ObjectName1 column writes the plan Код into ObjectID1; any
                    // other column writes it into ObjectID2.
                    dr["ObjectID" + (gvChngObj.FocusedColumn.FieldName == "ObjectName1" ? "1" : "2")] = pr["Код"];

                    // When the list was empty, the matching year combo takes on the chosen plan's
                    // year.
                    if (!all_set)
                    {
                        if (gvChngObj.FocusedColumn.FieldName == "ObjectName1")
                            cmbFromY.EditValue = pr["УчебныйГод"];
                        else
                            cmbToY.EditValue = pr["УчебныйГод"];
                    }

                    // After the first plan, the row is committed and the years are locked. For the
                    // source column the loop stops there, since a row has one source; for the
                    // target column the remaining plans become extra rows.
                    if (plcount <= 1) 
                    { 
                        gvChngObj.UpdateCurrentRow();
                        EnableY();
                        if (gvChngObj.FocusedColumn.FieldName == "ObjectName1") break;
                        continue;
                    }
                    src_tbl.Rows.Add(dr);

                    EnableY();
                }
            }
            #endregion
            return null;
        }

        #endregion ObjectFind

        #region Custom functions

        /// <summary>
        /// Turns the numeric Status and Error into text. Examples: 0 or empty gives "В очереди";
        /// 100 with Warning gives "Выполнено с предупреждением"; 20 with no error gives
        /// "Выполняется: 20%".
        /// </summary>
        private void gvChngObj_CustomColumnDisplayText(object sender, CustomColumnDisplayTextEventArgs e)
        {
            if (e.IsForGroupRow) return;

            DataRow dr = gvChngObj.GetDataRow(gvChngObj.GetRowHandle(e.ListSourceRowIndex));
            if (dr == null) return;
            if (e.Column.FieldName == "Status")
            {
                string value = e.Value.ToString();
                int errNum = (int)Global.GetValueIsDBNull(dr["Error"]);
                if (value == "0" || value == "") e.DisplayText = "В очереди";
                else if (value == "100")
                {
                    if (errNum == (int)Global.SaveStatus.Cancel) e.DisplayText = "Проигнорирован";
                    else if (errNum == (int)Global.SaveStatus.Warning) e.DisplayText = "Выполнено с предупреждением";
                    else e.DisplayText = "Успешно выполнено";
                }
                else if (errNum == (int)Global.SaveStatus.Error) e.DisplayText = "Ошибка";
                else e.DisplayText = "Выполняется: " + value + "%";
            }
        }

        #endregion


        /// <summary>
        /// Shows the row's Info text when the mouse is over a Status cell. The key combines row
        /// handle and column, so the tooltip text changes when the cursor moves to another row.
        /// </summary>
        private void ttInfo_GetActiveObjectInfo(object sender, ToolTipControllerGetActiveObjectInfoEventArgs e)
        {
            if (e.Info == null && e.SelectedControl == gcChngObj)
            {
                GridView view = gcChngObj.FocusedView as GridView;
                GridHitInfo info = view.CalcHitInfo(e.ControlMousePosition);

                if (info.InRowCell && info.RowHandle >= 0 && info.Column.FieldName == "Status")
                {

                    DataRow dr = view.GetDataRow(info.RowHandle);
                    if (dr != null)
                    {
                        string text = dr["Info"].ToString();
                        string key = info.RowHandle.ToString() + " - " + info.Column;
                        e.Info = new DevExpress.Utils.ToolTipControlInfo(key, text);
                    }
                }
            }
        }

        private void bbiParam_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            // Shows or hides the panel with the transfer rules and the discipline filter.
            pSett.Visible = !pSett.Visible;
        }

        private void bbiStart_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            StartOp();
        }

        private void bbiAutoFindParent_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            // true when any row still lacks a source plan. This decides between Yes/No/Cancel
            // (fill the gaps or rebuild) and OK/Cancel (rebuild only).
            bool has_setted_rows = src_tbl.Select("ObjectID1 is null").Length > 0;
            bool is_clear = false;

            DialogResult resp = DialogResult.Cancel;
            resp = MessageBox.Show("Вы действительно хотите выполнить автоматический подбор планов для переноса РПД?\r\n" + (has_setted_rows ? "Да - Подобрать исходные планы для планов в списке\r\nНет - Очистить список и заполнить его подстановками для всех планов указанного конечного года\r\nОтмена - отменить операцию" : "OK - Заполнить список подстановками для всех планов указанного конечного года" + (src_tbl.Rows.Count > 0 ? "Текущий список будет очищен!" : "") + "\r\nОтмена - отменить операцию"), "Подтвердите операцию", has_setted_rows ? MessageBoxButtons.YesNoCancel : MessageBoxButtons.OKCancel, MessageBoxIcon.Question);
            if (resp == DialogResult.Cancel) return;

            // No and OK both mean "clear and rebuild from every target-year plan"; Yes keeps the
            // list and fills in missing sources.
            if (resp == DialogResult.OK || resp == DialogResult.No) is_clear = true;
            if (is_clear) src_tbl.Clear();

            clsWorkSpace ws = new clsWorkSpace(true, 0);
            // Constraint checking is turned off on the workspace dataset before plans are loaded
            // into it.
            ws.plds.EnforceConstraints = false;
            string lpid = "";
            string plinfo = "";
            int plcont = 0;

                if (!is_clear)
            {
                // Example: rows lacking a source with targets 15 and 22 give the filter "Код IN
                // (15, 22)".
                foreach (DataRow r in src_tbl.Select("ObjectID1 is null"))
                    lpid += (lpid == "" ? "" : ", ") + r["ObjectID2"].ToString();
                if (lpid != "") lpid = "Код IN (" + lpid + ")";
                else return;

                ws.loadAllPlans(lpid, false, false, true);


                dsSOLBEFEN.ПланыRow plr = null;

                foreach (DataRow r in src_tbl.Select("ObjectID1 is null AND ObjectID2 is not null"))
                {
                    plr = ws.plds.Планы.FindByКод((int)r["ObjectID2"]);
                    if (plr == null) continue;
                    // Plans with more than one profile row are left unmatched; only plans with
                    // zero or one profile are matched automatically.
                    if (ws.plds.ПланыПрофили.Select("КодПлана = " + plr.Код).Length > 1 || ws.plds.ПланыПрофили.Select("КодПлана = " + plr.Код).Length > 1)
                        foreach (dsSOLBEFEN.ПланыПрофилиRow plpr in ws.plds.ПланыПрофили.Select("КодПлана = " + plr.Код)) { }
                    else
                    {
                        // Succession data is tried first and the attribute match second. If both
                        // return 0, the row keeps an empty source.
                        plcont = GetParentFromPreemInfo(plr.Код, cmbFromY.EditValue.ToString(), out plinfo, ws);
                        if (plcont != 0)
                        {
                            r["ObjectName1"] = plinfo;
                            r["ObjectID1"] = plcont;
                        }
                        else
                        {
                            plcont = GetParentManually(plr, cmbFromY.EditValue.ToString(), out plinfo, ws);
                            if (plcont != 0)
                            {
                                r["ObjectName1"] = plinfo;
                                r["ObjectID1"] = plcont;
                            }
                        }
                    }
                }
                return;
            }

            DataRow dup = null;

            // Loads every plan of the to-year that has a КодГрафика. Quotes in the year text are
            // doubled for the SQL filter.
            ws.loadAllPlans("(УчебныйГод = '" + cmbToY.EditValue.ToString().Replace("'", "''") + "') AND КодГрафика is not null", false, false, true);

            foreach (dsSOLBEFEN.ПланыRow plr in ws.plds.Планы)
            {
                if (ws.plds.ПланыПрофили.Select("КодПлана = " + plr.Код).Length > 1 || ws.plds.ПланыПрофили.Select("КодПлана = " + plr.Код).Length > 1)
                    foreach (dsSOLBEFEN.ПланыПрофилиRow plpr in ws.plds.ПланыПрофили.Select("КодПлана = " + plr.Код)) { }
                else
                {
                    dup = src_tbl.NewRow();
                    dup["ObjectIdCl"] = "Код";
                    dup["ObjectName2"] = "[" + plr["УчебныйГод"]?.ToString() + "] " + plr["ИмяФайла"].ToString();
                    dup["ObjectID2"] = plr.Код;

                    plcont = GetParentFromPreemInfo(plr.Код, cmbFromY.EditValue.ToString(), out plinfo, ws);
                    if (plcont != 0)
                    {
                        dup["ObjectName1"] = plinfo;
                        dup["ObjectID1"] = plcont;
                    }
                    else
                    {
                        plcont = GetParentManually(plr, cmbFromY.EditValue.ToString(), out plinfo, ws);
                        if (plcont != 0)
                        {
                            dup["ObjectName1"] = plinfo;
                            dup["ObjectID1"] = plcont;
                        }
                    }
                    // The row is added even when no source was found, so the user can set one by
                    // hand.
                    src_tbl.Rows.Add(dup);
                }
            }
        }

        /// <summary>
        /// Ищет родительский план по данным о преемственности планов
        /// </summary>
        /// <param name="plID">Код плана с которого начинается поиск</param>
        /// <param name="Y">Учебный год искомого плана</param>
        /// <returns>Код найденного плана</returns>
        int GetParentFromPreemInfo(int plID, string Y, out string plinfo, clsWorkSpace ws)
        {
            // Whether the plan has any contingent on course 1 selects the PreemInfo record type: 5
            // when it has, 1 when it has not.
            bool has_first_course = ws.plds.ПланыКонтингент.Select("(ЧислоОбучающихся > 0 OR " +
                "ЧислоПолучДопКвалификацию > 0 OR ЧислоСдающихКандидатскиеЭкзамены > 0 OR ЧислоСоискателей > 0) " +
                "AND Курс = 1 AND КодПлана = " + plID).Length > 0;
            DataTable pi_tbl = Global.FillDT("Select * From PreemInfo Where PlanID = " + plID + " AND Type = " + (has_first_course ? 5 : 1));

            if (pi_tbl.Rows.Count > 0 && !pi_tbl.Rows[0].IsNull("ParentID"))
            {
                DataTable pl_tbl = Global.FillDT(Global.GetSelectCommand(new dsSOLBEFEN.ПланыDataTable()) + " Where Код = " + pi_tbl.Rows[0]["ParentID"]?.ToString());
                if (pl_tbl.Rows.Count > 0)
                {
                    // When the parent is already in the requested year it is the answer; otherwise
                    // the search goes on from that parent. Example: 300 → 200 → 100, where only
                    // plan 100 is in year Y, returns 100.
                    if (pl_tbl.Rows[0]["УчебныйГод"].ToString() == Y)
                    {
                        plinfo = "[" + pl_tbl.Rows[0]["УчебныйГод"]?.ToString() + "] " + pl_tbl.Rows[0]["ИмяФайла"].ToString();
                        return (int)pl_tbl.Rows[0]["Код"];
                    }
                    return GetParentFromPreemInfo((int)pl_tbl.Rows[0]["Код"], Y, out plinfo, ws);
                }
                // A parent ID that matches no plan row ends the search with 0, just like a missing
                // PreemInfo record.
                plinfo = "";
                return 0;
            }
            else
            {
                plinfo = "";
                return 0;
            }
        }

        int GetParentManually(dsSOLBEFEN.ПланыRow plr, string Y, out string plinfo, clsWorkSpace ws)
        {
            // The year gap comes from the start years in the combos, not from Y. Example:
            // "2021-2022" and "2019-2020" give 2.
            int y_int = Convert.ToInt32(cmbToY.EditValue.ToString().Substring(0, 4)) -  Convert.ToInt32(cmbFromY.EditValue.ToString().Substring(0, 4));

            int firstCourse = (int)Global.GetValueIsDBNull(ws.plds.ПланыКонтингент.Compute("Min(Курс)",
                "(ЧислоОбучающихся > 0 OR ЧислоПолучДопКвалификацию > 0 OR ЧислоСдающихКандидатскиеЭкзамены > 0 OR ЧислоСоискателей > 0) " +
                "AND Курс > 0 AND КодПлана = " + plr.Код));
            // Shifts the plan's lowest populated course back by the year gap, with a floor of 1.
            // Example: course 3 with a gap of 2 gives 1; course 1 with a gap of 2 gives −1, raised
            // to 1.
            if ((firstCourse -= y_int) <= 0) firstCourse = 1;

            // Candidates share the same КодООП (null is treated as 0), the requested year and the
            // same КодФормыОбучения, and have students on the shifted course.
            string com = Global.GetSelectCommand(new dsSOLBEFEN.ПланыDataTable()) + " Where ISNULL(КодООП, 0) = " + (int)Global.GetValueIsDBNull(plr["КодООП"]) +
                " AND УчебныйГод = '" + Y?.Replace("'", "''") + "' AND КодФормыОбучения = " + plr["КодФормыОбучения"]?.ToString() +
                " AND exists(Select * From ПланыКонтингент Where ПланыКонтингент.КодПлана = Планы.Код AND ЧислоОбучающихся > 0 " +
                "AND Курс = " + firstCourse + ")";

            DataTable pl_tbl = Global.FillDT(com);
            foreach (DataRow dr in pl_tbl.Rows)
            {
                // Among the candidates, the first whose КодАктивногоООП equals the target plan's
                // is taken; the order is whatever the query returns.
                if ((int)Global.GetValueIsDBNull(dr["КодАктивногоООП"]) != (int)Global.GetValueIsDBNull(plr["КодАктивногоООП"])) continue;
                plinfo = "[" + dr["УчебныйГод"]?.ToString() + "] " + dr["ИмяФайла"].ToString();
                return (int)dr["Код"];
            }
            plinfo = "";
            return 0;

        }

        private void bbiDelete_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            CloseOpenEditor();
            // Deletes the checked (Sel) rows, not the grid-highlighted ones, and only after
            // confirmation.
            DataRow[] drs = src_tbl.Select("Sel = 1");
            if (drs.Length == 0) return;
            if (MessageBox.Show("Вы уверены, что хотите удалить выбранные строки?", "Запрос", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) == DialogResult.OK)
                foreach (DataRow dr in drs)
                    dr.Delete();
            // Deleting rows may empty the list, so the year combos are unlocked again when that
            // happens.
            EnableY();
        }

        private void cmbFromY_EditValueChanged(object sender, EventArgs e)
        {
            // Normalises the typed year through Global.YearCorrect before the comparison.
            cmbFromY.EditValue = Global.YearCorrect(cmbFromY.EditValue.ToString());
            if (!filldata && cmbFromY.EditValue != null && cmbToY.EditValue != null)
            {
                filldata = true;
                int fromY = 0;
                int toY = 0;
                int.TryParse(cmbFromY.EditValue.ToString().Substring(0, 4), out fromY);
                int.TryParse(cmbToY.EditValue.ToString().Substring(0, 4), out toY);
                // When the from-year does not come before the to-year, the to-year moves to the
                // year after the from-year.
                if (fromY >= toY)
                    cmbToY.EditValue = Global.YearNext(cmbFromY.EditValue.ToString());
                filldata = false;
            }
        }

        private void cmbToY_EditValueChanged(object sender, EventArgs e)
        {
            cmbToY.EditValue = Global.YearCorrect(cmbToY.EditValue.ToString());
            if (!filldata && cmbFromY.EditValue != null && cmbToY.EditValue != null)
            {
                filldata = true;
                int fromY = 0;
                int toY = 0;
                int.TryParse(cmbFromY.EditValue.ToString().Substring(0, 4), out fromY);
                int.TryParse(cmbToY.EditValue.ToString().Substring(0, 4), out toY);
                // Mirror of the from-year handler: a to-year not after the from-year pulls the
                // from-year to the year before it.
                if (toY <= fromY)
                    cmbFromY.EditValue = Global.YearPrev(cmbToY.EditValue.ToString());
                filldata = false;
            }
        }

        void FillYears()
        {
            // Adds 11 academic years to each combo: for current year N they run from (N−5)-(N−4)
            // to (N+5)-(N+6).
            for (int y = -5; y <= 5; y++)
            {
                cmbeditFromY.Items.Add((DateTime.Now.Year + y).ToString() + "-" + (DateTime.Now.Year + y + 1).ToString());
                cmbeditToY.Items.Add((DateTime.Now.Year + y).ToString() + "-" + (DateTime.Now.Year + y + 1).ToString());
            }
            cmbFromY.EditValue = Global.YearDefaultPrev;
            cmbToY.EditValue = Global.YearDefault;
        }

        private void bbiClearList_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            if (MessageBox.Show("Вы уверены, что хотите очистить список?", "Подтвердите операцию", MessageBoxButtons.YesNo, MessageBoxIcon.Question) != DialogResult.Yes) return;
            src_tbl.Clear();
            EnableY();
        }

        void EnableY()
        {
            // Years stay editable only while the list is empty, so every pair in a run uses the
            // same year pair.
            cmbeditFromY.ReadOnly = src_tbl.Rows.Count > 0;
            cmbeditToY.ReadOnly = src_tbl.Rows.Count > 0;
        }


        void CloseOpenEditor()
        {
            // Ends any open cell edit and commits the row, so table queries see the value just
            // typed.
            gvChngObj.CloseEditor();
            gvChngObj.UpdateCurrentRow();
        }

        private void gvChngObj_ShowingEditor(object sender, CancelEventArgs e)
        {
            if (gvChngObj.GetFocusedDataRow() == null)
            {
                if (gvChngObj.FocusedColumn.FieldName == "Sel") return;
            }
        }

        private void chkSelect_CheckedChanged(object sender, EventArgs e)
        {
            // Sets Sel on every table row, including rows hidden by the auto-filter.
            if (chkSelect.Checked)
                foreach (DataRow dr in src_tbl.Rows)
                    dr["Sel"] = 1;
            else
                foreach (DataRow dr in src_tbl.Rows)
                    dr["Sel"] = 0;
        }

        private void bbiClearState_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            ClearState();
        }

        private void bbiClearAllState_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            ClearAllState();
        }

        void ClearAllState()
        {
            // Selects every grid row and then goes through the normal reset with its confirmation.
            gvChngObj.SelectAll();
            ClearState();
        }

        void ClearState()
        {
            if (gvChngObj.SelectedRowsCount == 0)
            {
                XtraMessageBox.Show("Выберите запись, для которой необходимо сбросить статус!", "Отмена операции", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }
            DialogResult r = XtraMessageBox.Show("Вы уверены, что хотите сбросить статус для выбранных записей?", "ВНИМАНИЕ!!!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning);
            if (r == DialogResult.No)
                return;

            // Negative handles (such as the new-item row) have no data row and are skipped. Status
            // 0 lets StartOp process these rows again.
            for (int i = gvChngObj.SelectedRowsCount - 1; i >= 0; i--)
            {
                if (gvChngObj.GetSelectedRows()[i] < 0) continue;

                DataRow dr = gvChngObj.GetDataRow(gvChngObj.GetSelectedRows()[i]);
                dr["Status"] = 0;
                dr["Error"] = 0;
                dr["Info"] = "";
            }
        }

        private void bbiSaveReport_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            // The Info column is shown only while the report is saved, so that messages appear in
            // the exported log.
            clInfo.Visible = true;
            Global.SaveLog(gvChngObj);
            clInfo.Visible = false;
        }

        private void bbiSetSrcFromSelected_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            // Picks a single plan without changing the focused row, then writes it as the source
            // for every grid-selected row.
            dsSOLBEFEN.ПланыRow p = SelectObject(true);
            if (p == null) return;
            gvChngObj.GetSelectedRows().ToList().ForEach(i =>
            {
                DataRow dr = gvChngObj.GetDataRow(i);
                if (dr != null)
                {
                    dr["ObjectIdCl"] = "Код";
                    dr["ObjectName1"] = "[" + p["УчебныйГод"]?.ToString() + "] " + p["ИмяФайла"].ToString();
                    dr["ObjectID1"] = p["Код"];
                }
            });
        }

        List<string> Objects
        {
            get
            {
                // Split on '|' with empty entries dropped: "A||B" gives [A, B]. Names must match
                // Дисциплина exactly, since matching uses List.Contains.
                if (txtObjects.Text == "") return new List<string>();
                return txtObjects.Text.Split(new char[] { '|' }, StringSplitOptions.RemoveEmptyEntries).ToList();
            }
        }

        private void bEdit_Click(object sender, EventArgs e)
        {
            // The query carries no WHERE clause, so all plan disciplines are loaded once and
            // cached.
            if (disc_dt.Count == 0)
            {
                string com = "";
                SqlDataAdapter sda = new SqlDataAdapter(Global.GetSelectCommand(disc_dt) + (com != "" ? " WHERE " : "") + com, SOLBEFEN.Global.cnn);
                sda.Fill(disc_dt);
            }
            dlgPlDiscsT d = new dlgPlDiscsT(true);
            // The dialog opens with the current filter names already chosen, and the result
            // replaces the whole '|'-joined list.
            d.FillData("", disc_dt, new SOLBEFEN.dsSOLBEFEN.КафедрыDataTable(), "", Objects);
            if (d.ShowDialog() != DialogResult.OK) return;

            #region
            txtObjects.Text = string.Join("|", d.SelectedDisc.Select(r => r.Дисциплина).ToArray());
            #endregion
        }

        private void bClear_Click(object sender, EventArgs e)
        {
            // Confirmation is asked only when there is something to clear.
            if (txtObjects.Text != "" && XtraMessageBox.Show("Вы уверены, что хотите очистить список выбранных объектов?", "Подтвердите", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) == DialogResult.OK)
                txtObjects.Text = "";
        }
    }
}
