/*
 * Handles the toolbar and grid events of a user control that lists study plans: deleting, clearing
 * author data, saving to disk, duplicating and renaming the selected plans, plus inline edits of
 * the status and flag columns in the gvPlan grid. Most toolbar handlers follow one path. They take
 * the selected rows from GetPlans and stop on null or an empty selection, check the plans role,
 * ask for confirmation, then loop over the rows with a wait cursor and the tsProgress bar updated
 * through UdtProgress, collecting per-plan problems into one message shown at the end. Renaming
 * goes through the grid editor: RenamePlan unlocks the name column and opens the editor,
 * gvPlan_ValidatingEditor checks the new name and writes it to the database and linked tables, and
 * focus changes lock the column again. Focus changes and double clicks also pass the focused row
 * to the GetFocusedRow subscriber.
 */
using System;
using System.Windows.Forms;
using System.Data;
using System.Data.SqlClient;
using System.IO;
using System.Linq;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraGrid.Views.Base;
using DevExpress.Utils;
using SOLBEFEN;
using DevExpress.XtraEditors;
using DevExpress.XtraNavBar;
using DevExpress.XtraEditors.ViewInfo;
using DevExpress.XtraEditors.Drawing;
using DevExpress.Skins;
using System.Drawing.Drawing2D;
using DevExpress.XtraBars;


namespace DRANOLOR
{
    public partial class ucPlans : System.Windows.Forms.UserControl
    {
        #region методы, обработчики событий
        /// <summary>
        /// Deletes the selected plans after a role check and a confirmation whose wording and
        /// choices depend on whether any selected plan has a positive СтатусВНагрузке.
        /// </summary>
        private void bDelete_Click(object sender, EventArgs e)
        {
            DataRow[] selrows = GetPlans();
            if (selrows == null) return;
            if (selrows.Length == 0)
            {
                XtraMessageBox.Show("Выберите планы, которые хотите удалить", "Отмена операции", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }
            string smes = "";
            string serr = "";
            if (!Global.HasPlansRole())
            {
                XtraMessageBox.Show("Вы не обладаете необходимыми правами для совершения операции. По вопросам выделения необходимых прав обращайтесь к администратору системы.", "Отказ", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }
            // agree holds the user's choice: -1 not yet asked, 0 cancelled, 1 delete all, 2 skip
            // plans with a positive СтатусВНагрузке. The loop asks the three-way question only
            // once, at the first such plan, and then breaks.
            int agree = -1;
            foreach (DataRow drow in selrows)
                if (!drow.IsNull("СтатусВНагрузке") && (int)drow["СтатусВНагрузке"] > 0)
                {
                    switch (XtraMessageBox.Show("Вы действительно хотите удалить выбранные планы (" + selrows.Length.ToString() + " шт.)?" + "\r\n" + "Среди них есть утвержденные, их удаление может повлиять на данные других приложений, например, нагрузку!" + "\r\nДа - удалить все планы\r\nНет - пропускать утвержденные\r\nОтмена - отменить операцию", "Подтвердите операцию", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question))
                    {
                        case DialogResult.Yes:
                            agree = 1;
                            break;
                        case DialogResult.No:
                            agree = 2;
                            break;
                        case DialogResult.Cancel:
                            agree = 0;
                            break;
                    }
                    break;
                }
            // When no selected plan had a positive status, a plain Yes/No dialog is shown. Yes
            // maps to 2, which acts like 1 here because no row will be skipped.
            if (agree < 0)
                if (XtraMessageBox.Show("Вы действительно хотите удалить выбранные планы (" + selrows.Length.ToString() + " шт.)?", "Подтвердите операцию", MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.Yes)
                    agree = 2;

            // Only 1 and 2 go on; 0 (Cancel) and -1 (No in the plain dialog) end the handler
            // without changes.
            if (agree > 0)
            {
                // The previous cursor is kept so it can be restored after the loop.
                Cursor crsr = Cursor;
                Cursor = Cursors.WaitCursor;

                dsSOLBEFEN.ПланыRow prow = null;
                int current_step = 0;
                tsProgress.Visible = true;
                foreach (DataRow drow in selrows)
                {
                    // Progress is the share of rows visited so far, counted before any skip. With
                    // 3 rows, integer division reports 33, 66, then 100.
                    UdtProgress((++current_step) * 100 / selrows.Length);
                    if (drow == null) continue;
                    // With choice 2, plans with a positive status are skipped without adding
                    // anything to the problem list.
                    if (!drow.IsNull("СтатусВНагрузке") && (int)drow["СтатусВНагрузке"] > 0 && agree == 2) continue;
                    prow = drow as dsSOLBEFEN.ПланыRow;
                    // Checks run in order: group links, then access for deletion, then the
                    // database delete. The first failing step adds one line to smes, and later
                    // steps for that plan are not attempted.
                    if (HasGroup(prow)) smes += (smes != "" ? "\r\n" : "") + "План " + prow.ИмяФайла + " привязан к группам, удаление данного плана невозможно!\r\nУдалите связанные с планом группы, а затем повторите удаление плана."; else
                        if (!Global.ChkAccessPlan(prow, System.Data.DataRowState.Deleted, ref serr)) smes += (smes != "" ? "\r\n" : "") + serr; else
                            if (!Global.DeleteFromDB(prow, ref serr)) smes += (smes != "" ? "\r\n" : "") + "План [" + prow.УчебныйГод + "] " + prow.ИмяФайла + ": " + serr;
                }
                tsProgress.Visible = false;
                Cursor = crsr;

                // All problems are reported together after the loop, so one failed plan does not
                // stop the others.
                if (smes != "") XtraMessageBox.Show("При выполнении операции возникли следующие проблемы:\r\n" + smes, "Проблемы", MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
            }
        }

        /// <summary>
        /// Clears ИмяПользователя and ИмяКомпьютера for the selected plans, both in the loaded row
        /// and in the Планы table, and logs the previous user name for each plan. Unlike the delete
        /// handler, the role check comes before the selection is read.
        /// </summary>
        private void tsbClearAuthor_Click(object sender, EventArgs e)
        {
            string smes = "";
            string serr = "";
            if (!Global.HasPlansRole())
            {
                XtraMessageBox.Show("Вы не обладаете необходимыми правами для совершения операции. По вопросам выделения необходимых прав обращайтесь к администратору системы.", "Отказ", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }
            DataRow[] selrows = GetPlans();
            if (selrows == null) return;
            if (selrows.Length == 0)
            {
                XtraMessageBox.Show("Выберите планы, у которых хотите очистить данные об авторстве", "Отмена операции", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }
            if (XtraMessageBox.Show("Вы действительно хотите очистить данные об авторстве у выбранных планов (" + selrows.Length.ToString() + " шт.)?", "Подтвердите операцию", MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.Yes)
            {
                Cursor crsr = Cursor;
                Cursor = Cursors.WaitCursor;

                dsSOLBEFEN.ПланыRow prow = null;
                tsProgress.Visible = true;
                int current_step = 0;
                // author keeps the old user name so that the log entry can record who was removed.
                string author = "";

                foreach (DataRow drow in selrows)
                {
                    UdtProgress((++current_step) * 100 / selrows.Length);
                    prow = drow as dsSOLBEFEN.ПланыRow;
                    // Access is checked as a modification. A refused plan adds its error to smes,
                    // and the remaining plans are still processed.
                    if (!Global.ChkAccessPlan(prow, System.Data.DataRowState.Modified, ref serr)) smes += (smes != "" ? "\r\n" : "") + serr; else
                        if (drow != null)
                    {
                        // The old value is read before the row is cleared. The same cleared values
                        // are then written to Планы by the row's Код and logged.
                        author = prow["ИмяПользователя"].ToString();
                        prow["ИмяПользователя"] = DBNull.Value;
                        prow["ИмяКомпьютера"] = DBNull.Value;
                        Global.ExecuteNonQuery("Update Планы Set ИмяПользователя = NULL, ИмяКомпьютера = NULL WHERE Код = " + drow["Код"].ToString());
                        Global.AddLog(new clsLogData(prow.Код, Global.LogTypes.Plan, prow.ИмяФайла + " [" + prow.УчебныйГод + "] / Очищен автор", author));
                    }
                }
                tsProgress.Visible = false;
                Cursor = crsr;

                // Refused plans are listed together in one dialog after the loop.
                if (smes != "") XtraMessageBox.Show("При выполнении операции возникли следующие проблемы:\r\n" + smes, "Проблемы", MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
            }
        }

        /// <summary>
        /// Writes each selected plan into a folder the user picks, under the plan's ИмяФайла, by
        /// building a clsWorkSpace from the plan's Код and calling its SaveToFile.
        /// </summary>
        private void tsbSaveToFile_Click(object sender, EventArgs e)
        {
            DataRow[] selrows = GetPlans();
            if (selrows == null) return;
            if (selrows.Length == 0)
            {
                XtraMessageBox.Show("Выберите планы, которые хотите сохранить на диск", "Отмена операции", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }
            FolderBrowserDialog fb = new System.Windows.Forms.FolderBrowserDialog();
            fb.Description = "Выберите папку, в которую хотите сохранить выбранные планы";
            clsWorkSpace ws = null;
            if (fb.ShowDialog() == DialogResult.OK)
            {
                // The chosen path is checked again before any file work; a missing folder cancels
                // the whole operation.
                if (!Directory.Exists(fb.SelectedPath))
                {
                    XtraMessageBox.Show("Указанный путь не найден. Операция отменена.", "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error);
                    return;
                }
                Cursor crsr = Cursor;
                Cursor = Cursors.WaitCursor;
                int current_step = 0;
                tsProgress.Visible = true;
                foreach (DataRow drow in selrows)
                {
                    UdtProgress((++current_step) * 100 / selrows.Length);
                    if (drow != null)
                    {
                        // A new clsWorkSpace is built for each plan from its Код, with null as the
                        // second argument.
                        ws = new clsWorkSpace((drow as dsSOLBEFEN.ПланыRow).Код, null);
                        try
                        {
                            ws.SaveToFile(fb.SelectedPath + "\\" + (drow as dsSOLBEFEN.ПланыRow).ИмяФайла, ws.AppInfo);
                        }
                        catch (Exception er)
                        {
                            // With several plans, a failure asks whether to continue, and No stops
                            // the loop. With a single plan only OK is offered. In both cases the
                            // completion message below is still shown, including after a stop.
                            if (XtraMessageBox.Show(er.Message + (selrows.Length > 1 ? "\r\nПродолжить дальнейшее выполнение операции?" : ""), "Ошибка", selrows.Length > 1 ? MessageBoxButtons.YesNo : MessageBoxButtons.OK, MessageBoxIcon.Error) == DialogResult.No)
                                break;
                        }
                    }
                }
                tsProgress.Visible = false;
                Cursor = crsr;
                XtraMessageBox.Show("Операция сохранения завершена", "Сохранение", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
            }
        }

        private void tsbRename_Click(object sender, EventArgs e)
        {
            RenamePlan();
        }

        /// <summary>
        /// Starts in-place editing of the name cell. It needs at least one selected row whose first
        /// selected handle is a data row, because group rows have negative handles. It then unlocks
        /// the ИмяФайла column, focuses it and opens the editor with its text selected. The edit is
        /// finished in gvPlan_ValidatingEditor.
        /// </summary>
        private void RenamePlan()
        {
            if (gvPlan.SelectedRowsCount == 0) return;
            if (gvPlan.GetSelectedRows()[0] < 0) return;
            LockNameColumn(false);
            gvPlan.FocusedColumn = gvPlan.Columns["ИмяФайла"];
            gvPlan.ShowEditor();
            gvPlan.ActiveEditor?.SelectAll();
        }

        /// <summary>
        /// Validates and applies inline edits according to the focused column: a status change,
        /// three flags guarded by role lists, and the file name. Each branch writes to the database
        /// directly. On refusal it closes the editor with HideEditor and usually shows a message.
        /// </summary>
        private void gvPlan_ValidatingEditor(object sender, DevExpress.XtraEditors.Controls.BaseContainerValidateEditorEventArgs e)
        {
            // Negative handles, such as group rows, are not handled here.
            if (gvPlan.FocusedRowHandle < 0) return;
            ColumnView gv = sender as ColumnView;
            DataRow drow = null;
            if (gv == null) return;
            switch (gv.FocusedColumn?.FieldName)
            {
                case "СтатусВНагрузке":
                    // When SpecCheckCode returns a non-empty string, the status goes through the
                    // workspace-based ChangeStatus overload with those codes, and its table of
                    // problems is shown. Otherwise the row-based overload returns a message text.
                    string codes = Global.SpecCheckCode();
                    if (codes != "")
                    {
                        DataTable dt = new DataTable();
                        dt.Columns.Add("План", typeof(string));
                        dt.Columns.Add("Подробности", typeof(string));
                        drow = gvPlan.GetDataRow(gvPlan.FocusedRowHandle);
                        if (drow != null)
                        {
                            DataTable dterr = Global.ChangeStatus(new clsWorkSpace((int)drow["Код"], null), codes, e.Value, null, true);
                            // Any row in the returned table closes the editor and is listed for
                            // the user in frmLog, shown modally.
                            if (dterr.Rows.Count > 0)
                            {
                                gv.HideEditor();
                                frmLog fl = new frmLog(dterr, "Результаты проверки заполненности планов", false);
                                fl.ShowDialog();
                            }
                        }
                    }
                    else
                    {
                        string smes = Global.ChangeStatus(gvPlan.GetDataRow(gvPlan.FocusedRowHandle) as dsSOLBEFEN.ПланыRow, e.Value, null, true);
                        // A non-empty message from ChangeStatus closes the editor and is shown as
                        // a warning.
                        if (smes != "")
                        {
                            gv.HideEditor();
                            XtraMessageBox.Show(smes, "Отмена операции", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                        }
                    }
                    break;
                // Each flag column needs one of its listed roles. The value is written as 1 or 0
                // straight to Планы by Код and logged with the plan name, year and new value.
                // Without a role the editor is closed and a refusal is shown.
                case "СкрытьВРПД":
                    if (SOLBEFEN.Global.ContainsRole(new string[] { "Администратор-Планы", "Администратор-РПД", "Администратор-Безопасность" }))
                    {
                        drow = gvPlan.GetDataRow(gvPlan.FocusedRowHandle);
                        if (drow != null)
                        {
                            // e.Value is cast to bool, so the column editor must supply a boolean
                            // value.
                            Global.ExecuteNonQuery("Update Планы Set СкрытьВРПД = " + ((bool)e.Value ? 1 : 0).ToString() + " WHERE Код = " + drow["Код"].ToString());
                            Global.AddLog(new clsLogData((int)drow["Код"], Global.LogTypes.Plan, drow["ИмяФайла"]?.ToString() + "[" + drow["УчебныйГод"]?.ToString() + "] / Признак Скрыть в РПД установлен в значение " + e.Value.ToString(), ""));
                        }
                    }
                    else
                    {
                        gv.HideEditor();
                        XtraMessageBox.Show("Вы не обладаете необходимыми правами для совершения операции. По вопросам выделения необходимых прав обращайтесь к администратору системы.", "Отказ", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                    }
                    break;
                // Same pattern as СкрытьВРПД, with the site administrator role in place of the РПД
                // one.
                case "СкрытьНаСайте":
                    if (SOLBEFEN.Global.ContainsRole(new string[] { "Администратор-Планы", "Администратор-Сайт", "Администратор-Безопасность" }))
                    {
                        drow = gvPlan.GetDataRow(gvPlan.FocusedRowHandle);
                        if (drow != null)
                        {
                            Global.ExecuteNonQuery("Update Планы Set СкрытьНаСайте = " + ((bool)e.Value ? 1 : 0).ToString() + " WHERE Код = " + drow["Код"].ToString());
                            Global.AddLog(new clsLogData((int)drow["Код"], Global.LogTypes.Plan, drow["ИмяФайла"]?.ToString() + "[" + drow["УчебныйГод"]?.ToString() + "] / Признак Скрыть на сайте установлен в значение " + e.Value.ToString(), ""));
                        }
                    }
                    else
                    {
                        gv.HideEditor();
                        XtraMessageBox.Show("Вы не обладаете необходимыми правами для совершения операции. По вопросам выделения необходимых прав обращайтесь к администратору системы.", "Отказ", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                    }
                    break;
                // Only the Администратор-Планы role may change СТреками; otherwise the pattern
                // matches the other flags.
                case "СТреками":
                    if (SOLBEFEN.Global.ContainsRole(new string[] { "Администратор-Планы" }))
                    {
                        drow = gvPlan.GetDataRow(gvPlan.FocusedRowHandle);
                        if (drow != null)
                        {
                            Global.ExecuteNonQuery("Update Планы Set СТреками = " + ((bool)e.Value ? 1 : 0).ToString() + " WHERE Код = " + drow["Код"].ToString());
                            Global.AddLog(new clsLogData((int)drow["Код"], Global.LogTypes.Plan, drow["ИмяФайла"]?.ToString() + "[" + drow["УчебныйГод"]?.ToString() + "] / Признак С треками установлен в значение " + e.Value.ToString(), ""));
                        }
                    }
                    else
                    {
                        gv.HideEditor();
                        XtraMessageBox.Show("Вы не обладаете необходимыми правами для совершения операции. По вопросам выделения необходимых прав обращайтесь к администратору системы.", "Отказ", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                    }
                    break;
                // Rename steps, in order: the new name is normalised to keep a known extension,
                // then checked for uniqueness in the same academic year, for access and for group
                // links. It is then written to Планы and propagated to the linked tables.
                case "ИмяФайла":
                    drow = gvPlan.GetDataRow(gvPlan.FocusedRowHandle);
                    if (drow != null)
                    {
                        string oldv = drow["ИмяФайла"].ToString();
                        string newv = e.Value.ToString();
                        // A blank or whitespace-only name closes the editor without any change.
                        if (newv.Trim() == "")
                        {
                            gv.HideEditor();
                            return;
                        }
                        // These are the known plan extensions. oexpr defaults to .plx when the old
                        // name ends with none of them. Example: old 'A.osf' and new 'B' give oexpr
                        // .osf and an empty nexpr, so the name becomes 'B.osf'.
                        string[] gq = new string[] { ".plx", ".osf", ".onf", ".zsf", ".plax", ".plox", ".plex", ".plz.xml", ".pli.xml", ".plm.xml" };
                        string oexpr = ".plx";
                        string nexpr = "";
                        gq.ToList().ForEach(exp =>
                        {
                            if (oldv.ToLower().EndsWith(exp)) oexpr = exp;
                            if (newv.ToLower().EndsWith(exp)) nexpr = exp;
                        }
                        );
                        // A name that is only an extension, such as '.plx', is rejected by closing
                        // the editor.
                        if (gq.Contains(newv.Trim()))
                        {
                            gv.HideEditor();
                            return;
                        }
                        // If the extension changed, a missing new extension gets the old one
                        // appended. A new extension other than .plx needs the user's confirmation,
                        // and switching to .plx passes without asking.
                        if (oexpr != nexpr)
                            if (nexpr == "") newv += oexpr;
                            else
                                if (nexpr != ".plx")
                                if (XtraMessageBox.Show("Вы изменили расширение в имени плана. Это может повлиять на работу с этим планом после выгрузки на диск. Хотите продолжить операцию?", "Запрос", MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.No)
                                {
                                    gv.HideEditor();
                                    return;
                                }
                        // Looks for another plan, with a different Код, that has the same year and
                        // the new name. The year and name are passed as parameters. Any match
                        // marks the value invalid and stops the rename.
                        SqlDataAdapter da = new SqlDataAdapter(Global.GetSelectCommand(ws.plds.Планы) + " WHERE Код <> " + drow["Код"]?.ToString() + " AND УчебныйГод = @year AND ИмяФайла = @name", Global.cnn);
                        da.SelectCommand.Parameters.AddWithValue("@year", drow["УчебныйГод"].ToString());
                        da.SelectCommand.Parameters.AddWithValue("@name", newv);
                        DataTable dt = new DataTable();
                        da.Fill(dt);
                        if (dt.Rows.Count > 0)
                        {
                            e.Valid = false;
                            gv.HideEditor();
                            XtraMessageBox.Show("Нельзя присвоить плану указанное имя, т.к. в данном учебном году уже имеется план с таким именем.", "Отмена операции", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                            return;
                        }
                        string serr = "";
                        // Access is checked as a modification only after the uniqueness check
                        // passes.
                        if (!Global.ChkAccessPlan(drow as dsSOLBEFEN.ПланыRow, System.Data.DataRowState.Modified, ref serr))
                        {
                            XtraMessageBox.Show(serr, "Отказ", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                            gv.HideEditor();
                            return;
                        }
                        // A plan linked to groups needs an explicit Yes, because other tables
                        // refer to it by name. Inside this branch hasgroup is true, so the group
                        // phrase always appears in the message.
                        bool hasgroup = HasGroup(drow as dsSOLBEFEN.ПланыRow);
                        if (hasgroup)
                            if (XtraMessageBox.Show("План " + drow["ИмяФайла"]?.ToString() + (hasgroup ? " привязан к группам" : "") + ", изменение его названия может повлиять на данные других приложений, например, нагрузку, РПД или ведомости!" + "\r\nВы уверены, что хотите переименовать план и обновить все ссылки на него?", "Подтвердите операцию", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) != DialogResult.Yes)
                            {
                                gv.HideEditor();
                                return;
                            }
                        // The writes below run only while e.Valid holds; otherwise the editor is
                        // just closed.
                        if (e.Valid)
                        {
                            // The row is updated first. Then Планы gets the new name and the
                            // change time, converted with SQL Server style 104 (dd.mm.yyyy).
                            drow["ИмяФайла"] = newv;
                            string pcod = drow["Код"].ToString();
                            // Names and year are copied with single quotes doubled so they can sit
                            // inside the SQL string literals below; for example, O'Neil becomes
                            // O''Neil.
                            string sqlold = oldv.Replace("'", "''");
                            string sqlnew = newv.Replace("'", "''");
                            string sqlyear = drow["УчебныйГод"].ToString().Replace("'", "''");
                            Global.ExecuteNonQuery("Update Планы Set ИмяФайла = '" + drow["ИмяФайла"].ToString().Replace("'", "''") + "', ИзмененияВнесены = Convert(datetime,'" + DateTime.Now.ToString() + "', 104) WHERE Код = " + pcod);
                            Global.AddLog(new clsLogData((int)drow["Код"], Global.LogTypes.Plan, oldv + " [" + drow["УчебныйГод"].ToString() + "] / Изменено имя", drow["ИмяФайла"].ToString()));
                            // Groups of the old plan in the same year get the new plan name, and
                            // every occurrence of the old name inside ID_Группы is replaced. For
                            // example, 'G1_A.plx' with old 'A.plx' and new 'B.plx' becomes
                            // 'G1_B.plx'.
                            Global.ExecuteNonQuery("UPDATE Все_Группы SET [Учебный_План] = '" + sqlnew + "', [ID_Группы] = REPLACE([ID_Группы], '" + sqlold + "', '" + sqlnew + "') WHERE  [Учебный_План] = '" + sqlold + "' AND УчебныйГод = '" + sqlyear + "'");
                            // rpTitle rows are matched by file name and year, while Нагрузка rows
                            // are matched by the plan's Код.
                            Global.ExecuteNonQuery("UPDATE rpTitle SET [rupFile] = '" + sqlnew + "' WHERE  [rupFile] = '" + sqlold + "' AND rupAccYear = '" + sqlyear + "'");
                            Global.ExecuteNonQuery("UPDATE Нагрузка SET [УчебныйПлан] = '" + sqlnew + "' WHERE  [КодПлана] = " + pcod);
                            // The normalised name, which may carry an appended extension, is
                            // handed back to the grid as the edited value.
                            e.Value = newv;
                        }
                        else gv.HideEditor();
                    }
                    break;
            }
        }

        /// <summary>
        /// Counts the groups in Все_Группы linked to the plan either by file name and year or by
        /// КодПлана. A null row, or a row without a name or year, counts as unlinked and returns
        /// false.
        /// </summary>
        private bool HasGroup(dsSOLBEFEN.ПланыRow prow)
        {
            if (prow == null || prow.IsИмяФайлаNull() || prow.IsУчебныйГодNull()) return false;
            SqlCommand cmd = new SqlCommand("SELECT Count(Код) FROM Все_Группы WHERE ([Учебный_План] = @file AND УчебныйГод = @year) OR [КодПлана] = " + prow.Код.ToString(), Global.cnn);
            cmd.Parameters.AddWithValue("@file", prow.ИмяФайла);
            cmd.Parameters.AddWithValue("@year", prow.УчебныйГод);
            return Global.GetValueIsDBNull(cmd.ExecuteScalar()) > 0;
        }

        /// <summary>
        /// Sets ReadOnly and AllowEdit of the ИмяФайла column together, so the column is either
        /// fully locked (true) or editable (false).
        /// </summary>
        private void LockNameColumn(bool lck)
        {
            gvPlan.Columns["ИмяФайла"].OptionsColumn.ReadOnly = lck;
            gvPlan.Columns["ИмяФайла"].OptionsColumn.AllowEdit = !lck;
        }

        /// <summary>
        /// F2 starts a rename, like the toolbar button. Every key, F2 included, is then passed to
        /// the AfterKeyDown subscriber, if there is one.
        /// </summary>
        private void gvPlan_KeyDown(object sender, KeyEventArgs e)
        {
            if (e.KeyCode == Keys.F2)
            {
                RenamePlan();
            }
            AfterKeyDown?.Invoke(e.KeyCode);
        }

        /// <summary>
        /// Moving to another column locks the name column again, so renaming stays limited to the
        /// cell opened by RenamePlan. In contingent mode the focused row is passed on unless the
        /// new column is Select.
        /// </summary>
        private void gvPlan_FocusedColumnChanged(object sender, FocusedColumnChangedEventArgs e)
        {
            LockNameColumn(true);
            if (for_contingent && gvPlan.FocusedColumn.FieldName != "Select")
                GetFocusedRow?.Invoke(gvPlan.GetFocusedDataRow());
        }

        /// <summary>
        /// Returns the field name of the grid's focused column.
        /// </summary>
        public string GetFocusedColumn()
        {
            return gvPlan.FocusedColumn.FieldName;
        }

        /// <summary>
        /// Row changes also lock the name column again. In contingent mode every row change is
        /// reported to GetFocusedRow.
        /// </summary>
        private void gvPlan_FocusedRowChanged(object sender, FocusedRowChangedEventArgs e)
        {
            LockNameColumn(true);
            if (for_contingent)
                GetFocusedRow?.Invoke(gvPlan.GetFocusedDataRow());
        }

        /// <summary>
        /// Creates copies of the selected plans. Each plan is loaded into a clsWorkSpace, given a
        /// free name of the form name(n).ext in the same year, cleared of its author, marked as a
        /// copy with status 0 and saved to the database. The plan list is reloaded afterwards.
        /// </summary>
        private void tsbDuplicatePlan_Click(object sender, EventArgs e)
        {
            DataRow[] selrows = GetPlans();
            if (selrows == null) return;
            if (selrows.Length == 0)
            {
                XtraMessageBox.Show("Выберите планы, которые нужно продублировать", "Отмена операции", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }
            string smes = "";
            string serr = "";
            clsWorkSpace ws = null;
            if (!Global.HasPlansRole())
            {
                XtraMessageBox.Show("Вы не обладаете необходимыми правами для совершения операции. По вопросам выделения необходимых прав обращайтесь к администратору системы.", "Отказ", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }
            if (XtraMessageBox.Show("Вы действительно хотите создать дубликаты выбранных планов (" + selrows.Length.ToString() + " шт.)?", "Подтвердите операцию", MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.Yes)
            {
                Cursor crsr = Cursor;
                Cursor = Cursors.WaitCursor;

                dsSOLBEFEN.ПланыRow prow = null;
                string fn = "";
                string ext = "";
                int cnt = 0;
                int current_step = 0;
                tsProgress.Visible = true;
                foreach (DataRow drow in selrows)
                {
                    UdtProgress((++current_step) * 100 / selrows.Length);
                    if (drow != null)
                    {
                        prow = drow as dsSOLBEFEN.ПланыRow;
                        ws = new clsWorkSpace(prow.Код, null);
                        // The name is split into base and extension. For the double extensions
                        // .plz.xml, .pli.xml and .plm.xml both parts stay together; for example,
                        // 'Plan.plz.xml' gives fn 'Plan' and ext '.plz.xml'.
                        fn = Path.GetFileNameWithoutExtension(ws.PRow.ИмяФайла);
                        ext = Path.GetExtension(ws.PRow.ИмяФайла);
                        if (ext.ToLower() == ".xml" && new string[] { ".plz", ".pli", ".plm" }.Contains(Path.GetExtension(fn).ToLower()))
                        {
                            ext = Path.GetExtension(fn) + ext;
                            fn = Path.GetFileNameWithoutExtension(fn);
                        }
                        // The counter starts at 1 and grows until Global.PlanExist reports no plan
                        // with that name in the year. If 'Plan(1).plx' exists, the copy becomes
                        // 'Plan(2).plx'.
                        cnt = 1;
                        while (Global.PlanExist(fn + "(" + cnt.ToString() + ")" + ext, ws.PRow["УчебныйГод"].ToString(), Global.cnn)) cnt++;
                        ws.PRow.ИмяФайла = fn + "(" + cnt.ToString() + ")" + ext;
                        ws.PRow.ИмяПользователя = "";
                        ws.AsCopy(0);
                        // The status is reset after AsCopy, so the copy starts with
                        // СтатусВНагрузке 0 whatever the source had.
                        ws.PRow.СтатусВНагрузке = 0;
                        ws.AddPreemInfo(ws.PRow.Код, ws.PRow["КодАктивногоООП"], 5);

                        // Access is checked against the source row as an addition. A refusal stops
                        // the whole loop, whereas a save error only adds a message and continues.
                        if (!Global.ChkAccessPlan(prow, System.Data.DataRowState.Added, ref serr))
                        {
                            smes += (smes != "" ? "\r\n" : "") + serr;
                            break;
                        }
                        if (ws.SaveToDB(true, ref serr) != Global.SaveStatus.hotovo)
                            smes += (smes != "" ? "\r\n" : "") + "Во время создания дубликата плана '" + prow.ИмяФайла + "' произошла ошибка: " + serr;

                        // DoEvents lets the form process pending messages, including repainting
                        // the progress bar, between plans.
                        Application.DoEvents();
                    }
                }
                tsProgress.Visible = false;
                Cursor = crsr;

                if (smes != "") XtraMessageBox.Show("При выполнении операции возникли следующие проблемы:\r\n" + smes, "Проблемы", MessageBoxButtons.OK, MessageBoxIcon.Exclamation);

                // The list is refilled so that the new copies appear in the grid.
                LoadPlans("");
            }
        }

        /// <summary>
        /// A double click passes the focused row to GetFocusedRow only when the click point is
        /// inside a row, not on headers or empty space. The event arguments are cast to
        /// DXMouseEventArgs to get that position.
        /// </summary>
        private void gvPlan_DoubleClick(object sender, EventArgs e)
        {
            DevExpress.Utils.DXMouseEventArgs ee = (DevExpress.Utils.DXMouseEventArgs)e;
            if (gvPlan.CalcHitInfo(ee.X, ee.Y).InRow)
                GetFocusedRow?.Invoke(gvPlan.GetFocusedDataRow());
        }
        #endregion методы, обработчики событий

    }
}
