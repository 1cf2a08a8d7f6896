/*
 * Handles the plan grid's context menu and one grid drawing hook. The menu actions are status
 * change, toggling RPD and site visibility, reports, contingent operations, contingent-based
 * filtering and a batch transform that merges state exams into the final qualifying work row. Most
 * actions start from GetPlans, which returns the selected plan rows or null to cancel, then work
 * through the rows while UdtProgress drives the progress bar. Visibility toggles write to the
 * database at once and log each plan, while the transform loads a clsWorkSpace per plan, edits its
 * dataset in memory and saves it with one SaveToDB call. OneWayCorrection and GetRow are
 * standalone helpers over a workspace dataset.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using DevExpress.XtraBars;
using DevExpress.XtraEditors;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Views.Base;
using SOLBEFEN;
using DRANOLOR.classes;

namespace DRANOLOR
{
    public partial class ucPlans : UserControl
    {
        /// <summary>
        /// Предобработка одностороннего преобразования (для соответствующих операций сравнения)
        /// В случае, когда изменения введены для 2 основного плана, дополнительная строка в БД не сохраняется, изменения вносятся напрямую (OneWay)
        /// Но это всё равно должно где-то фиксироваться как изменение! Поэтому мы вынужденно удаляем строку соответствия
        /// А также объединяем внесённые для самой строки почасовки, чтобы не вносить изменения в часы для основного плана
        /// </summary>
        private void OneWayCorrection(clsChangeObj cho, clsWorkSpace dws, bool edit_hours,
            ref List<DataRow> ModifyRows, dsSOLBEFEN.ПланыСтрокиRow u = null)
        {
            // Nothing happens unless the change is one-way; otherwise ModifyRows is returned
            // unchanged.
            if (cho.OneWay)
            {
                DataRow[] rows_kvr = dws.plds.ВыбранныеВидыРабот.Select("КодВидаРабот = " + cho.ObjectID2);
                // The first matching row is deleted only when more than one row matches, so a
                // single match is left intact. The deleted row still goes into ModifyRows so the
                // caller can carry the deletion to the database.
                if (rows_kvr.Length > 1)
                {
                    rows_kvr[0].Delete();
                    ModifyRows.Add(rows_kvr[0]);

                }

                // Hour rows are merged only when the caller reports that hours were edited.
                if (edit_hours)
                {
                    // Maps each composite key to the first row seen with it; later rows with the
                    // same key are folded into that row.
                    Dictionary<string, dsSOLBEFEN.ПланыНовыеЧасыRow> hs = new Dictionary<string, dsSOLBEFEN.ПланыНовыеЧасыRow>();
                    dsSOLBEFEN.ПланыНовыеЧасыRow old_row = null;
                    dsSOLBEFEN.ПланыНовыеЧасыRow row_tmp = null;
                    string key = "";
                    // Walks backwards so that deleting rows inside the loop cannot shift indexes
                    // still to be visited; as a result, the surviving row for each key is the one
                    // with the highest index.
                    for (int j = dws.plds.ПланыНовыеЧасы.Count - 1; j >= 0; j--)
                    {
                        old_row = dws.plds.ПланыНовыеЧасы[j];
                        // Skips rows already deleted, rows with no work type, and rows whose work
                        // type differs from ObjectID2.
                        if (old_row.RowState != DataRowState.Deleted && !old_row.IsКодВидаРаботыNull() && old_row.КодВидаРаботы == (int)cho.ObjectID2)
                        {
                            // When a plan row u is given, only hour rows attached to that object
                            // take part in the merge.
                            if (u != null && old_row.КодОбъекта != u.Код)
                                continue;
                            // The key joins the field values with a separator.
                            // For example, object 12 with work type 3 gives different text from
                            // object 1 with work type 23. Such rows are not treated as duplicates.
                            key = old_row["КодОбъекта"].ToString() + "|" + old_row["КодВидаРаботы"].ToString() + "|" +
                                old_row["КодТипаЧасов"].ToString() + "|" +
                                old_row["Курс"].ToString() + "|" + old_row["Семестр"].ToString() + "|" + old_row["Сессия"].ToString() + "|" + old_row["Переаттестовано"].ToString() + "|" +
                                old_row["ТипКомиссии"].ToString();
                            if (!hs.ContainsKey(key)) hs.Add(key, old_row);
                            else
                            {
                                row_tmp = hs[key];
                                if (row_tmp != null)
                                {
                                    // Null quantities count as zero, so merging 4 with null gives
                                    // 4, and merging 4 with 6 leaves 10 on the surviving row.
                                    row_tmp.Количество = (row_tmp.IsКоличествоNull() ? 0 : row_tmp.Количество) + (old_row.IsКоличествоNull() ? 0 : old_row.Количество);
                                    // Both rows are recorded, so the caller sees the increased
                                    // total on the survivor and the removal of the duplicate.
                                    old_row.Delete();
                                    ModifyRows.Add(row_tmp); ModifyRows.Add(old_row);
                                }
                            }
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Linear search for the first row in table tname whose column clname matches value,
        /// compared as text, so an integer 5 matches the string "5". Returns null when the table or
        /// column is absent or when nothing matches.
        /// </summary>
        private DataRow GetRow(clsWorkSpace dws, string tname, string clname, object value)
        {
            DataTable t = dws.plds.Tables[tname];
            if (t != null && t.Columns[clname] != null)
            {
                foreach (DataRow r in t.Rows)
                    if (r[clname].ToString() == value.ToString()) return r;
            }

            return null;
        }

        #region Утильное

        private void gvPlan_CustomDrawCell(object sender, RowCellCustomDrawEventArgs e)
        {
            if (e.Column.FieldName == "СтатусВНагрузке")
            {
                // Draws when the cell holds a value or belongs to a data row, since data rows have
                // non-negative handles.
                if ((e.CellValue != DBNull.Value && e.CellValue != null) || e.RowHandle >= 0)
                {
                    // Looks up the status row by its code in PlanStatusDT to get its image.
                    DataRow[] el = Global.PlanStatusDT.Select("Код = " + SOLBEFEN.Global.GetValueIsDBNull(e.CellValue));
                    if (el.Length > 0)
                    {
                        // The 16×16 icon sits flush right and is centred vertically: for a cell at
                        // X=10, Y=0 that is 100 wide and 20 high, it lands at (94, 2).
                        e.Graphics.DrawImage(el[0]["Image"] as Image, new Rectangle(
                            e.Bounds.X + e.Bounds.Width - 16,
                            e.Bounds.Y + e.Bounds.Height / 2 - 8,
                            16, 16));
                        // Marking the cell handled stops the grid's default drawing, so only the
                        // icon appears.
                        e.Handled = true;
                    }
                }
            }
            // Only data rows carry a ПланыRow to read the standard type and education level from.
            if (e.RowHandle >= 0 && e.Column.FieldName == "ТипГОСа")
            {
                dsSOLBEFEN.ПланыRow r = (dsSOLBEFEN.ПланыRow)gvPlan.GetDataRow(e.RowHandle);
                // Standard type 3.75 gets a label chosen by education level code; any other type
                // keeps the grid's default text.
                if (r != null && !r.IsТипГОСаNull() && r.ТипГОСа == 3.75)
                {
                    if (!r.IsКодУровняОбразованияNull() && r.КодУровняОбразования == 7)
                    {
                        e.DisplayText = "ФГТ (2022)";
                    }
                    else
                    {
                        if (!r.IsКодУровняОбразованияNull() && r.КодУровняОбразования == 11)
                        {
                            e.DisplayText = "Треб. (2023)";
                        }
                        else
                        {
                            e.DisplayText = "ФГОС-3++";
                        }
                    }
                }
            }
        }
        #endregion

        #region Контекстное меню


        #region Статус плана

        /// <summary>
        /// The submenu is filled on the first open only and reused afterwards, so later changes to
        /// PlanStatusDT do not reach it.
        /// </summary>
        private void tsddChangeStatus_DropDownOpening(object sender, EventArgs e)
        {
            if (tsddChangeStatus.DropDownItems.Count == 0)
            {
                ToolStripMenuItem t = null;
                foreach (DataRow r in Global.PlanStatusDT.Rows)
                {
                    t = new ToolStripMenuItem(r["Значение"].ToString(), r["Image"] as Image);
                    // The status code is stored in Tag and handed on unchanged by the click
                    // handler.
                    t.Tag = (int)r["Код"];
                    tsddChangeStatus.DropDownItems.Add(t);
                }
            }
        }

        private void tsddChangeStatus_DropDownItemClicked(object sender, ToolStripItemClickedEventArgs e)
        {
            // Passes the clicked item's status code to ChangeStatus.
            ChangeStatus(e.ClickedItem.Tag);
        }
        #endregion //Статус плана
        #region Скрытие РПД и видимости плана на сайте

        private void tsmiHideRPD_Click(object sender, EventArgs e)
        {
            // Any one of the three roles is enough to allow the operation.
            if (!SOLBEFEN.Global.ContainsRole(new string[] { "Администратор-Планы", "Администратор-РПД", "Администратор-Безопасность" }))
            {
                XtraMessageBox.Show("Вы не обладаете необходимыми правами для совершения операции. По вопросам выделения необходимых прав обращайтесь к администратору системы.", "Отказ", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }

            // GetPlans returns null to abort without a message and an empty array when nothing is
            // selected.
            DataRow[] rows = GetPlans();
            if (rows == null) return;
            if (rows.Length == 0)
            {
                XtraMessageBox.Show("Выберите планы, для которых необходимо выполнить операцию", "Отмена операции", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }
            if (XtraMessageBox.Show("Вы действительно хотите сменить видимость в РПД для выбранных планов (" + rows.Length.ToString() + " шт.; видимость сменится на противоположную)?",
                "Подтвердите операцию", MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.Yes)
            {
                Cursor c = Cursor;
                Cursor = Cursors.WaitCursor;
                tsProgress.Visible = true;
                int j = 0;
                foreach (DataRow r in rows)
                {
                    // Progress runs up to 100 through integer division; with 3 plans it shows 33,
                    // 66, then 100.
                    UdtProgress((++j) * 100 / rows.Length);
                    // Inverts the flag, treating null as not hidden: null or false becomes 1, and
                    // true becomes 0.
                    r["СкрытьВРПД"] = r.IsNull("СкрытьВРПД") || (bool)r["СкрытьВРПД"] == false ? 1 : 0;
                    // The new value is written to Планы by plan code straight away, one statement
                    // per plan, and then logged with file name, year and new value.
                    SOLBEFEN.Global.ExecuteNonQuery("Update Планы Set СкрытьВРПД = " + ((bool)r["СкрытьВРПД"] ? "1" : "0") + " WHERE Код = " + r["Код"].ToString());
                    SOLBEFEN.Global.AddLog(new clsLogData((int)r["Код"], SOLBEFEN.Global.LogTypes.Plan, r["ИмяФайла"]?.ToString() + "[" + r["УчебныйГод"]?.ToString() +
                        "] / Признак Скрыть в РПД установлен в значение " + r["СкрытьВРПД"].ToString()));

                }
                // Hides the progress bar and restores the cursor saved before the loop.
                tsProgress.Visible = false;
                Cursor = c;
            }
        }

        private void tsmiHideSite_Click(object sender, EventArgs e)
        {
            if (!SOLBEFEN.Global.ContainsRole(new string[] { "Администратор-Планы", "Администратор-Сайт", "Администратор-Безопасность" }))
            {
                XtraMessageBox.Show("Вы не обладаете необходимыми правами для совершения операции. По вопросам выделения необходимых прав обращайтесь к администратору системы.", "Отказ", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }
            DataRow[] rows = GetPlans();
            if (rows == null) return;
            if (rows.Length == 0)
            {
                XtraMessageBox.Show("Выберите планы, для которых необходимо выполнить операцию", "Отмена операции", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }
            if (XtraMessageBox.Show("Вы действительно хотите сменить видимость на сайте для выбранных планов (" + rows.Length.ToString() + " шт.; видимость сменится на противоположную)?",
                "Подтвердите операцию", MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.Yes)
            {
                Cursor c = Cursor;
                Cursor = Cursors.WaitCursor;


                tsProgress.Visible = true;
                int j = 0;
                foreach (DataRow r in rows)
                {
                    UdtProgress((++j) * 100 / rows.Length);
                    // The same inversion as for RPD, applied to the site flag; null counts as
                    // visible.
                    r["СкрытьНаСайте"] = r.IsNull("СкрытьНаСайте") || (bool)r["СкрытьНаСайте"] == false ? 1 : 0;
                    // Each plan is updated and logged on its own, so plans toggled before a
                    // failure keep their new value.
                    SOLBEFEN.Global.ExecuteNonQuery("Update Планы Set СкрытьНаСайте = " + ((bool)r["СкрытьНаСайте"] ? "1" : "0") + " WHERE Код = " + r["Код"].ToString());
                    SOLBEFEN.Global.AddLog(new clsLogData((int)r["Код"], SOLBEFEN.Global.LogTypes.Plan, r["ИмяФайла"]?.ToString() + "[" + r["УчебныйГод"]?.ToString() +
                        "] / Признак Скрыть на сайте установлен в значение " + r["СкрытьНаСайте"].ToString()));

                }
                // Hides the progress bar and restores the saved cursor.
                tsProgress.Visible = false;
                Cursor = c;
            }
        }
        #endregion //Скрытие РПД и видимости плана на сайте

        #region Отчёты

        private void tsmiReportOOP2020_Click(object sender, EventArgs e)
        {
            CreateReport(0);
        }

        private void tsmiReportOOP2024_Click(object sender, EventArgs e)
        {
            CreateReport2024();
        }
        private void tsmiReportKadr_Click(object sender, EventArgs e)
        {
            CreateReport(1);
        }

        private void tsmiReportNRuk_Click(object sender, EventArgs e)
        {
            CreateReport(2);
        }

        private void tsmiReportPractic_Click(object sender, EventArgs e)
        {
            CreateReport(3);
        }

        private void tsmiReportMTOD_Click(object sender, EventArgs e)
        {
            CreateReport(4);
        }

        /// <summary>
        /// ReportType selects the variant passed to CreateFReport2020; the menu handlers above pass
        /// 0 to 4.
        /// </summary>
        private void CreateReport(int ReportType = 0)
        {
            DataRow[] rows = GetPlans();
            if (rows == null || rows.Length == 0)
            {
                XtraMessageBox.Show("Выберите план, для которого необходимо выполнить операцию", "Отмена операции", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }
            // Only the first selected plan is reported, loaded into a fresh workspace by its code.
            clsWorkSpace dws = new clsWorkSpace(((dsSOLBEFEN.ПланыRow)rows[0]).Код);
            if (dws == null) return;
            dws.CreateFReport2020(ReportType);
        }

        private void CreateReport2024(int ReportType = 0)
        {
            DataRow[] rows = GetPlans();
            if (rows == null || rows.Length == 0)
            {
                XtraMessageBox.Show("Выберите план, для которого необходимо выполнить операцию", "Отмена операции", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }
            // As in CreateReport, only the first selected plan is used.
            clsWorkSpace dws = new clsWorkSpace(((dsSOLBEFEN.ПланыRow)rows[0]).Код);
            if (dws == null) return;
            // The menu handler passes no argument, so variant 0 is requested.
            dws.CreateFReport2024(ReportType);
        }

        #endregion //Отчёты

        #region Сохранение данных
        private void tsbSaveList_Click(object sender, EventArgs e)
        {
            // Passes the plan grid to Global.SaveLog.
            Global.SaveLog(gvPlan);
        }
        #endregion //Сохранение данных

        #region Контингент

        private void tsbCheckContingent_Click(object sender, EventArgs e)
        {
            // The event is raised only when a handler is attached; the first flag is true for
            // checking and false for distribution.
            if(RunContingentOperation != null)
                RunContingentOperation(true, false);
        }

        private void tsbDistrContingent_Click(object sender, EventArgs e)
        {
            if (RunContingentOperation != null)
                RunContingentOperation(false, false);
        }
        #endregion

        #region Фильтрация по контингенту

        private void tsmiFilterPlans_Click(object sender, EventArgs e)
        {
            // The filter needs one concrete academic year, and an empty year means none is chosen.
            if (year == "")
            {
                MessageBox.Show("Требуется указание конкретного учебного года! Установите фильтрацию по учебному году, выберите конкретный учебный год и повторите операцию", "Подтверждение", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }
            if ((MessageBox.Show("Текущий список планов будет отфильтрован, будут отображены планы, разработанные по ФГОС-3+ и выше для бакалавриата (кроме, 40.03.01 Юриспруденция), магистратуры и специалитета для студентов выпускного курса, у которых процедура ГИА в " + year + " учебном году происходит в период с мая по июль. Продолжить?",
                "Подтверждение", MessageBoxButtons.OKCancel, MessageBoxIcon.Question)) != DialogResult.OK)
                return;

            // Keeps plans of standard 3.5 or higher for this year, level codes 1 to 3 and not
            // programme 40.03.01, that have a contingent above zero on a course whose schedule has
            // activity 7 or 11 in a cell where first week plus week number lies from 36 to 44; 30
            // plus 8 gives 38 and qualifies. Quotes in the year are doubled to fit the literal.
            DataTable dt = SOLBEFEN.Global.FillDT(SOLBEFEN.Global.GetSelectCommand(new dsSOLBEFEN.ПланыDataTable()) + " Where ТипГОСа >= 3.5 AND УчебныйГод = '" + (year ?? "").Replace("'", "''") + "' AND КодУровняОбразования IN(1, 2, 3) AND КодООП not in (Select Код From ООП Where Шифр = '40.03.01') AND exists(Select * From ПланыКонтингент Where ПланыКонтингент.КодПлана = Планы.Код AND ЧислоОбучающихся > 0 AND exists(Select * From ПланыГрафикиЯчейки Where ПланыГрафикиЯчейки.КодГрафика = Планы.КодГрафика AND КодВидаДеятельности IN(7, 11) AND ПланыГрафикиЯчейки.Курс = ПланыКонтингент.Курс AND (ПланыГрафикиЯчейки.НомерПервойНедели + ПланыГрафикиЯчейки.НомерНедели) BETWEEN 36 AND 44))");
            string predicate = "";
            // Builds an OR chain of plan codes, such as "Код = 4 OR Код = 9".
            foreach (DataRow r in dt.Select())
                predicate += (predicate == "" ? "" : " OR ") + "Код = " + r["Код"].ToString();
            // Falls back to Код = 0 when nothing matched, so the parenthesised predicate is never
            // empty.
            if (predicate == "") predicate = "Код = 0";
            // ANDs the new predicate onto any existing filter, each in parentheses, before Fill
            // reloads the list.
            filter_string = (filter_string != "" ? "(" + filter_string + ") AND " : "") + "(" + predicate + ")";
            Fill();
        }

        #endregion //Фильтрация по контингенту

        #endregion //Контекстное меню

        private void tsmiStartTransform_Click(object sender, EventArgs e)
        {
            // Only the Администратор-Планы role may run the transform.
            if (!SOLBEFEN.Global.ContainsRole("Администратор-Планы"))
            {
                MessageBox.Show("Недостаточно прав для выполнения операции. Необходима роль Администратор-Планы", "", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }
            DataRow[] rows = GetPlans();

            // An empty selection still reaches the prompt, showing a count of 0, and then
            // processes no plans.
            if (rows == null) return;
            if (MessageBox.Show("Сейчас начнется операция объединения гос.экзаменов и ВКР в выбранных планах (" + rows.Length.ToString() + " шт.).\r\nПосле запуска данная операция не может быть отменена! Выполнить операцию?", "",
                MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) != DialogResult.OK) return;

            clsWorkSpace tws = null;
            // Collects one row per message, holding the plan file name and text, for the results
            // dialog.
            DataTable res = new DataTable();
            res.Columns.Add("plan"); res.Columns.Add("errtext");
            int j = 0; int sec = 0; int min = 0;
            System.Diagnostics.Stopwatch time = new System.Diagnostics.Stopwatch();
            time.Start();

            tsProgress.Visible = true;
            foreach (DataRow r in rows)
            {
                // Repaints the menu strip so the progress bar stays current during the long loop.
                tsMenu.Refresh();
                // Each plan gets its own workspace, and TranformPlan saves it.
                tws = new clsWorkSpace((int)r["Код"]);
                TranformPlan(tws, ref res);
                UdtProgress((++j) * 100 / rows.Length);
            }
            tsProgress.Visible = false;
            time.Stop();
            // Splits the elapsed time into whole minutes and seconds: 135.7 s gives 2 min and 15
            // s.
            min = (int)time.Elapsed.TotalSeconds / 60;
            sec = (int)(time.Elapsed.TotalSeconds - min * 60);

            Form f = new dlgCheckResults(res, true, "По указанным критериям несоответствий не обнаружено");
            // The title shows the elapsed time and leaves out minutes when there are none.
            f.Text = "Операция завершена. Время выполнения: " + (min > 0 ? min.ToString() + " мин " : "") + sec.ToString() + " сек.";
            f.ShowDialog();
        }

        /// <summary>
        /// Moves GIA commissions and state exam rows of one plan onto the final qualifying work
        /// row, converts exam weeks in the schedule, removes exam commissions and elective entries,
        /// then saves. Each step adds a message to res. Any exception is caught and recorded under
        /// the plan's file name, so one failing plan does not stop the batch.
        /// </summary>
        private void TranformPlan(clsWorkSpace tws, ref DataTable res)
        {
            // Lets the UI process pending messages before each plan.
            Application.DoEvents();
            try
            {

                // Plans with more than one profile are skipped, with a message.
                if (tws.plds.ПланыПрофили.Count > 1)
                {
                    res.Rows.Add(new object[] { tws.PRow.ИмяФайла, "В плане реализуется несколько профилей, обработка подобных планов на текущий момент не доступна" });
                    return;
                }

                //Поиск ВКР
                bool VKR_Exists = false;
                // If any practice row has kind ГИА or ГИА_ГЭ, later searches pick rows by practice
                // kind; otherwise they go by words in the discipline name.
                if (tws.plds.ПланыСтроки.Select("ТипОбъекта=" + (int)Global.RowTypes.Практика + " and (ВидПрактики=" + (int)Global.PracticTypes.ГИА + " or ВидПрактики=" + (int)Global.PracticTypes.ГИА_ГЭ + ")").Length > 0)
                    VKR_Exists = true;

                dsSOLBEFEN.ПланыСтрокиRow p_row = null;
                foreach (dsSOLBEFEN.ПланыСтрокиRow r_row in tws.plds.ПланыСтроки.Select(
                    "ТипОбъекта = " + (int)Global.RowTypes.Практика + " and Дисциплина<>''" + (VKR_Exists ? " and ВидПрактики=" + (int)Global.PracticTypes.ГИА : "")
                    ))
                {
                    // With practice kinds, the first ГИА row is taken as the work row. Without
                    // them, the first practice row whose name contains "квалиф" or "работ",
                    // ignoring case, is taken.
                    if (VKR_Exists || r_row.Дисциплина.IndexOf("квалиф", StringComparison.CurrentCultureIgnoreCase) >= 0 || r_row.Дисциплина.IndexOf("работ", StringComparison.CurrentCultureIgnoreCase) >= 0)
                    {
                        p_row = r_row;
                        break;
                    }
                }
                // Without a work row the plan is reported and nothing is saved.
                if (p_row == null)
                {
                    res.Rows.Add(new object[] { tws.PRow.ИмяФайла, "Не удалось найти строку ВКР! Операция прервана" });
                    return;
                }
                int i = 0;
                //Перекрепляем комиссии
                foreach (DataRow s_row in tws.plds.ПланыНовыеЧасы.Select("КодВидаРаботы > 51 AND КодВидаРаботы < 62 AND КодОбъекта <> " + p_row.Код)) //комиссии ВКР
                {
                    // Rows with work codes 52 to 61 inclusive, marked as commissions by the code's
                    // own comment, are moved onto the work row unless already attached to it. One
                    // message is added however many rows move.
                    s_row["КодОбъекта"] = p_row.Код;
                    if (i == 0) res.Rows.Add(new object[] { tws.PRow.ИмяФайла, "Комиссии ГИА перезакреплены за строкой ВКР" });
                    i++;
                }

                //Перекрепляем гос.экзамены
                DataRow[] ggarows = tws.plds.ПланыСтроки.Select("ТипОбъекта = " + (int)Global.RowTypes.Практика + " and Дисциплина<>''" + (VKR_Exists ? " and ВидПрактики=" + (int)Global.PracticTypes.ГИА_ГЭ : ""));
                // Exam rows are chosen by kind ГИА_ГЭ when kinds exist, otherwise by names
                // containing both "госуд" and "экзам".
                i = 0;
                foreach (dsSOLBEFEN.ПланыСтрокиRow ga_row in ggarows)
                    if (VKR_Exists || (ga_row.Дисциплина.IndexOf("госуд", StringComparison.CurrentCultureIgnoreCase) >= 0 && ga_row.Дисциплина.IndexOf("экзам", StringComparison.CurrentCultureIgnoreCase) >= 0))
                    {
                        ++i;
                        // MoveGosToVKR moves each exam row onto the work row and adds its own
                        // messages to res.
                        MoveGosToVKR(tws, ga_row, p_row, ref res);
                    }
                // With no exam rows the method returns before the schedule, commission and save
                // steps.
                if (i == 0)
                {
                    res.Rows.Add(new object[] { tws.PRow.ИмяФайла, "Изменений не требуется, строки ГЭ отсутствуют в плане" });
                    return;
                }

                //Недели гос.экзамена в графике переводим в недели ВКР
                i = 0;
                // Schedule cells are converted unless the plan parameter OnlyGinGYP is true; a
                // missing parameter row or a null flag counts as false.
                if (tws.PParamRow == null || tws.PParamRow.IsOnlyGinGYPNull() || !tws.PParamRow.OnlyGinGYP)
                {
                    foreach (DataRow r in tws.plds.ПланыГрафикиЯчейки.Select("КодВидаДеятельности = " + (int)Global.ActivityTypes.ГосЭкзамен))
                    {
                        // Each state exam cell in the schedule is switched to the work activity
                        // code.
                        r["КодВидаДеятельности"] = (int)Global.ActivityTypes.ВКР;
                        i++;
                    }
                }

                if (i > 0) res.Rows.Add(new object[] { tws.PRow.ИмяФайла, "В Графике символы Г заменены на Д" });
                else res.Rows.Add(new object[] { tws.PRow.ИмяФайла, "Символ Г не используется в Графике. Обработка не требуется" });

                //Удаляем комиссии гос.экзаменов
                i = 0;
                // Every hour row with commission type ГЭ is deleted.
                foreach (DataRow s_row in tws.plds.ПланыНовыеЧасы.Select("ТипКомиссии = " + (int)Global.LoadCommissionTypes.ГЭ))
                {
                    ((dsSOLBEFEN.ПланыНовыеЧасыRow)s_row).Delete();
                    i++;
                }
                if (i > 0)
                    res.Rows.Add(new object[] { tws.PRow.ИмяФайла, "В ГИА удалены комиссии ГЭ" });
                else res.Rows.Add(new object[] { tws.PRow.ИмяФайла, "Комиссии ГЭ отсутствуют в ГИА. Очистка не требуется" });

                //Удаляем спец.фак
                foreach (dsSOLBEFEN.КомплексныеФКRow cfk_row in tws.plds.КомплексныеФК.Select("КодПлана = " + tws.PRow.Код + " AND Тип = " + (int)(Global.SpecFacTypes.Элективные_дисциплины)))
                {
                    // The name is read for the message before the row is deleted.
                    res.Rows.Add(new object[] { tws.PRow.ИмяФайла, "В Спец удалена запись '" + cfk_row.Наименование + "'" });
                    cfk_row.Delete();
                }

                string tmp_str = "";
                // All edits are saved with one SaveToDB call; a status other than Ok adds the
                // returned error text.
                if (tws.SaveToDB(true, ref tmp_str, true) != SOLBEFEN.Global.SaveStatus.Ok)
                    res.Rows.Add(new object[] { tws.PRow.ИмяФайла, "Во время сохранения плана произошла ошибка: " + tmp_str });
                else res.Rows.Add(new object[] { tws.PRow.ИмяФайла, "План успешно обработан" });

            }
            catch (Exception ex)
            {
                // The error is recorded under the plan's file name, and the loop moves on to the
                // next plan.
                res.Rows.Add(new object[] { tws.PRow.ИмяФайла, "Ошибка: " + ex.Message });
            }
        }
    }
}
