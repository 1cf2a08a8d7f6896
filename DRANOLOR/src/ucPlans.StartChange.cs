/*
 * Handlers for bulk work on the selected study plans in the grid, plus the batch
 * object-replacement routine. Opening launches two external programs per plan. Replacing loads a
 * plan either from a file or from another database plan, gives it the focused plan's file name and
 * academic year, and saves it through the workspace. StartChange loads each selected plan into a
 * clsWorkSpace and applies the list of clsChangeObj to its rows. It saves the changed rows and can
 * rewrite teaching load, department staff and groups by direct SQL. All of these paths report
 * progress through UdtProgress and the tsProgress bar. The change log is written once, after every
 * plan has been processed.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Diagnostics;
using System.Windows.Forms;
using DevExpress.XtraGrid.Views.Grid;
using DRANOLOR.classes;
using SOLBEFEN;
using DevExpress.XtraEditors;
using DevExpress.XtraGrid.Views.Base;
using System.Linq;
using System.Data.SqlClient;

namespace DRANOLOR
{
    public partial class ucPlans : UserControl
    {

        private void tsbLoadFromDB_Click(object sender, EventArgs e)
        {
            // GetPlans returning null ends the handler with no message; an empty array means
            // nothing is selected.
            DataRow[] drPlans = GetPlans();
            if (drPlans == null) return;
            if (drPlans.Length == 0)
            {
                XtraMessageBox.Show(@"Выберите планы, которые хотите открыть", @"Отмена операции",
                                    MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }

            // A single plan opens with no prompt; several plans need a Yes answer first.
            if (drPlans.Length == 1 ||
                (XtraMessageBox.Show(
                    @"Вы действительно хотите загрузить все выбранные планы (" + drPlans.Length +
                    @" шт.)?", @"Подтвердите операцию", MessageBoxButtons.YesNo, MessageBoxIcon.Question) ==
                 DialogResult.Yes))
            {
                foreach (DataRow dr in drPlans)
                {
                    if (dr == null) continue;
                    dsSOLBEFEN.ПланыRow p = dr as dsSOLBEFEN.ПланыRow;
                    if (p == null) continue;
                    // Both command lines are built from the same plan code and the same default
                    // parameter string, so each selected plan starts both programs.
                    string exeParams = @"UpWF.exe -k " + p.Код + SOLBEFEN.Global.GetDefUpVOParam();
                    string exeParams2 = @"UpVO.exe -k " + p.Код + SOLBEFEN.Global.GetDefUpVOParam();
                    Global.RunProcess(new []{exeParams, exeParams2});
                }
            }
        }

        private void tsmiReplaceFromDB_Click(object sender, EventArgs e)
        {
            ReplacePlan(false);
        }

        private void tsmiReplaceFromFile_Click(object sender, EventArgs e)
        {
            ReplacePlan(true);
        }

        /// <summary>
        /// from_file chooses where the replacement comes from: a plan file picked in a dialog, or a
        /// plan picked from the database in frmPlans. The focused grid row is the plan being
        /// replaced.
        /// </summary>
        private void ReplacePlan(bool from_file)
        {
            // Only the file path checks this role. The database path relies on the access check
            // against the focused plan further down.
            if (from_file && !SOLBEFEN.Global.ContainsRole(new[] { "Администратор-Планы" }))
            {
                XtraMessageBox.Show(@"Вы не обладаете необходимыми правами для совершения операции. По вопросам выделения необходимых прав обращайтесь к администратору системы.", @"Отказ",
                                    MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }

            dsSOLBEFEN.ПланыRow pl = gvPlan.GetFocusedDataRow() as dsSOLBEFEN.ПланыRow;
            if (pl == null)
            {
                XtraMessageBox.Show(@"Выберите план, который хотите заменить", @"Отмена операции",
                                    MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }
            string Msg = "";
            // ChkAccessPlan fills Msg with the refusal reason, which is shown as is. Msg is reused
            // afterwards for the save result.
            if (!SOLBEFEN.Global.ChkAccessPlan(pl, DataRowState.Modified, ref Msg))
            {
                XtraMessageBox.Show(Msg, @"Отмена операции", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }
            clsWorkSpace ws = null;
            if (from_file)
            {
                OpenFileDialog ofd = new OpenFileDialog();
                ofd.Title = @"Выберите план для замены плана '" + pl.ИмяФайла + @"' или отмените операцию";
                ofd.Filter = SOLBEFEN.Global.GetPlExtFilter(true, true);
                ofd.Multiselect = false;

                if (ofd.ShowDialog() != DialogResult.OK) return;
                // The workspace is built from the chosen file name here, and from a plan code in
                // the branch below.
                ws = new clsWorkSpace(ofd.FileName);
            }
            else
            {
                frmPlans frm = new frmPlans(false);
                if (frm.ShowDialog() != DialogResult.OK) return;
                DataRow[] dr = frm._GetPlans();
                // Only the first returned row is used, and it must carry a non-null Код.
                if (dr.Length == 0 || dr[0].IsNull("Код"))
                {
                    XtraMessageBox.Show(@"Не выбран план для замены", @"Отмена операции",
                                        MessageBoxButtons.OK, MessageBoxIcon.Warning);
                    return;
                }
                ws = new clsWorkSpace(Convert.ToInt32(dr[0]["Код"]));
            }

            // PRow is the loaded plan's header row. A workspace without one counts as a failed
            // load.
            if (ws == null || ws.PRow == null)
            {
                XtraMessageBox.Show(
                    @"Во время операции произошла ошибка, план не был загружен",
                    @"Отмена операции", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }
            Cursor tmp = Cursor;
            Cursor = Cursors.WaitCursor;

            // SaveToDB reports progress through this delegate, so the bar is made visible just
            // before the save starts.
            ws.Upd = new clsWorkSpace.Update(UdtProgress);
            tsProgress.Visible = true;

            // The loaded plan takes over the replaced plan's file name and academic year before
            // AsCopy and the save, which ties the new content to the focused plan's identity.
            ws.PRow["ИмяФайла"] = pl["ИмяФайла"];
            ws.PRow["УчебныйГод"] = pl["УчебныйГод"];
            ws.AsCopy(0);

            SOLBEFEN.Global.SaveStatus ss = ws.SaveToDB(true, ref Msg);

            Cursor = tmp;

            if (ss == SOLBEFEN.Global.SaveStatus.Yes)
                XtraMessageBox.Show(@"Операция успешно выполнена", @"Результат",
                                    MessageBoxButtons.OK, MessageBoxIcon.Information);
            else
                XtraMessageBox.Show(Msg, @"Отмена операции", MessageBoxButtons.OK,
                                    MessageBoxIcon.Warning);

            // The plan list is reloaded whatever the save result, and only then is the progress
            // bar hidden.
            LoadPlans("");
            tsProgress.Visible = false;
        }

        /// <summary>
        /// Clamps the value to the 0–100 range the progress bar accepts, then refreshes the toolbar
        /// so the bar repaints during long synchronous work.
        /// </summary>
        private void UdtProgress(int perc)
        {
            if (perc < 0) perc = 0;
            if (perc > 100) perc = 100;
            tsProgress.Value = perc;
            tsMenu.Refresh();
        }

        private void tsmiChangeObjects_Click(object sender, EventArgs e)
        {
            VisibleWizard();
        }

        private void VisibleWizard()
        {
            // Toggles the replacement wizard panel; the public overload below sets its visibility
            // explicitly.
            splitContainer1.Panel2Collapsed = !splitContainer1.Panel2Collapsed;
        }

        public void VisibleWizard(bool vis)
        {
            splitContainer1.Panel2Collapsed = !vis;
        }
        /// <summary>
        /// lstO holds the replacements to apply. TypeOp 0 treats each entry as a reference-object
        /// replacement, either across the plan or limited to one discipline when DiscName is set.
        /// TypeOp 1 treats each entry as a new value for a plan parameter. Any other TypeOp applies
        /// nothing but still runs the save, log and load-correction steps.
        /// </summary>
        private void StartChange(List<clsChangeObj> lstO, int TypeOp)
        {
            string Msg = "", errMsg = "";
            // RowIsChange records whether every changed row of the current plan saved. FacChange
            // requests the structural cleanup after saving.
            bool RowIsChange = true, FacChange = false;
            if (lstO.Count == 0)
            {
                XtraMessageBox.Show(@"Список замен пуст. Операция отменена", @"Отмена", MessageBoxButtons.OK,
                                    MessageBoxIcon.Warning);
                return;
            }

            if (!SOLBEFEN.Global.HasPlansRole())
            {
                XtraMessageBox.Show(@"Вы не обладаете необходимыми правами для совершения операции. По вопросам выделения необходимых прав обращайтесь к администратору системы.", @"Отказ",
                                    MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }

            DataRow[] drPlans = GetPlans();
            if (drPlans == null) return;
            if (drPlans.Length == 0)
            {
                XtraMessageBox.Show(@"Выберите планы, для которых необходимо провести операцию", @"Отмена операции",
                                    MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }

            // needAppr codes: -1 means no approved plan was found, 1 means process all plans, 2
            // means skip approved plans, 0 means cancel.
            int needAppr = -1;
            foreach(DataRow dr in drPlans)
            {
                // A plan counts as approved when СтатусВНагрузке is positive. The three-way
                // question is asked once, at the first approved plan, and the loop then breaks.
                if (dr.IsNull("СтатусВНагрузке") || (int)dr["СтатусВНагрузке"] <= 0)
                    continue;
                switch (XtraMessageBox.Show(@"Вы действительно хотите выполнить указанные замены в выбранных планах (" + drPlans.Length + " шт.)?" +
                    "\r\nСреди них есть утвержденные, их изменение может повлиять на данные других приложений, например, нагрузку!" +
                    "\r\nДа - выполнить операцию для всех планов\r\nНет - пропускать утвержденные\r\nОтмена - отменить операцию", @"Подтвердите операцию",
                    MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question))
                {
                    case DialogResult.Yes:
                        needAppr = 1;
                        break;
                    case DialogResult.No:
                        needAppr = 2;
                        break;
                    case DialogResult.Cancel:
                        needAppr = 0;
                        break;
                }

                break;
            }

            if (needAppr < 0)
            {
                // Without approved plans a plain Yes/No is asked. Yes maps to 2, which skips
                // nothing here because no plan is approved. No leaves -1, which cancels below.
                if (XtraMessageBox.Show(@"Вы действительно хотите выполнить указанные замены в выбранных планах (" + drPlans.Length + @" шт.)?",
                    @"Подтвердите операцию", 
                    MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.Yes)
                    needAppr = 2;
            }

            if (needAppr <= 0) return; //отмена, нет решения
            
            Cursor tmp = Cursor;
            Cursor = Cursors.WaitCursor;

            dsSOLBEFEN.ПланыRow p;
            tsProgress.Visible = true;

            //0. Сбор протокола
            //3. После всех операций сохранем план
            //4. Сохраняем в протокол все действия
            //5. Выводим сообщение с результатом

            int perc = 0;
            clsWorkSpace ws = null;
            DataRow dRow = null;
            System.Diagnostics.Stopwatch st = new Stopwatch();
            st.Start();
            List<DataRow> ListRow = null;
            List<clsLogData> LogData = new List<clsLogData>();
            List<string> DoneCorrectItems = new List<string>();
            string compositeParam = "";
            bool needCorrectLessons = false;

            // Each plan is reloaded into its own workspace, changed, saved and logged
            // independently. Failures are collected in errMsg, and the loop moves on to the next
            // plan.
            foreach (DataRow dr in drPlans)
            {
                // perc counts processed plans. With 4 selected plans the bar shows 25, 50, 75 and
                // 100.
                UdtProgress((++perc * 100) / drPlans.Length);
                if (dr == null) continue;
                // With needAppr 2, approved plans are skipped silently and do not appear in
                // errMsg.
                if (!dr.IsNull("СтатусВНагрузке") && (int)dr["СтатусВНагрузке"] > 0 && needAppr == 2) continue;
                
                p = dr as dsSOLBEFEN.ПланыRow;
                if (!SOLBEFEN.Global.ChkAccessPlan(p, DataRowState.Modified, ref Msg))
                {
                    errMsg += ((errMsg != "") ? Environment.NewLine : "") + Msg;
                    continue;
                }
                if (dr == null) continue;
                ws = new clsWorkSpace(p.Код);
                if (ws.PRow == null)
                {
                    errMsg += (errMsg != "" ? Environment.NewLine : "") + @"План '" + p.ИмяФайла +
                              @"' был пропущен, т.к. не удалось его загрузить. ";
                    continue;
                }
                // ListRow collects every row changed in this plan; only these rows are saved
                // individually below. It and FacChange are reset for each plan.
                ListRow = new List<DataRow>();
                FacChange = false;

                //1.1. Заменяем объекты в Планах            
                foreach (clsChangeObj oCh in lstO)
                {
                    // Reset for every change entry, so an earlier entry's result does not leak
                    // into OneWayCorrection for a later one.
                    needCorrectLessons = false;
                    if (TypeOp == 0) // из справочника
                    {
                        if (oCh.ObjectName == "Факультеты") FacChange = true;
                        // An empty DiscName means the replacement applies to the whole plan.
                        // GetRow looks up the old object's row in the workspace, and nothing is
                        // done if the plan has no such row.
                        if (oCh.DiscName == "")
                        {
                            dRow = GetRow(ws, oCh.ObjectName, oCh.ObjectIdCl, oCh.ObjectID1);
                            if (dRow != null)
                            {
                                if (oCh.ObjectName == "СправочникВидыРабот" && oCh.ObjectID2 != null && oCh.OneWay)
                                {
                                    // The check runs before ReplacedLink, so it records whether
                                    // the plan already had hours under the target work type before
                                    // any relinking.
                                    if (ws.plds.ПланыНовыеЧасы.Select("КодВидаРаботы = " + oCh.ObjectID2).Length > 0)
                                        needCorrectLessons = true;
                                }
                                // ReplacedLink moves links from the old row to the new one and
                                // appends changed rows to ListRow. For a faculty replacement with
                                // MoveKafToNewFac off, it also receives a list naming Кафедры.
                                SOLBEFEN.Global.ReplacedLink(dRow, GetRow(ws, oCh.ObjectName, oCh.ObjectIdCl, oCh.ObjectID2),
                                                    ref ListRow,
                                                    oCh.ObjectName == "Факультеты" && !ucChangeObjects1.MoveKafToNewFac
                                                        ? new List<string> {"Кафедры"}
                                                        : new List<string>());
                                if (oCh.ObjectName == "СправочникВидыРабот")
                                {
                                    FacChange = true;
                                    OneWayCorrection(oCh, ws, needCorrectLessons, ref ListRow, null);
                                }
                            }
                        }
                        else // объект плана
                        {
                            if (oCh.ObjectName == "Кафедры")
                            {
                                foreach (dsSOLBEFEN.ПланыСтрокиRow drS in ws.plds.ПланыСтроки)
                                {
                                    // Discipline names are compared with spaces removed, so "Math
                                    // 1" and "Math1" match.
                                    if (drS.Дисциплина.Replace(@" ", "") != oCh.DiscName.Replace(@" ", "")) continue;
                                    // With ObjectID1 set, only lines on that exact department
                                    // move. With ObjectID1 DBNull, every line of the discipline
                                    // that is not already on ObjectID2 is moved to it.
                                    if ((oCh.ObjectID1 != DBNull.Value && drS["КодКафедры"].ToString() == oCh.ObjectID1.ToString()) || 
                                        (oCh.ObjectID1 == DBNull.Value && drS["КодКафедры"].ToString() != oCh.ObjectID2.ToString()))
                                    {
                                        drS["КодКафедры"] = oCh.ObjectID2;
                                        ListRow.Add(drS);
                                    }
                                }
                            }
                            else if (oCh.ObjectName == "СправочникВидыРабот")
                            {
                                if (oCh.ObjectID2 != null && oCh.OneWay)
                                {
                                    if (ws.plds.ПланыНовыеЧасы.Select("КодВидаРаботы = " + oCh.ObjectID2).Length > 0)
                                        needCorrectLessons = true;
                                }
                                foreach (dsSOLBEFEN.ПланыСтрокиRow drS in ws.plds.ПланыСтроки)
                                {
                                    if (drS.Дисциплина.Replace(@" ", "") != oCh.DiscName.Replace(@" ", "")) continue;

                                    // The type of the old work type decides skipAdd. For type
                                    // codes 7 and 8 the new work type is not added to the plan's
                                    // selected work types.
                                    dsSOLBEFEN.СправочникВидыРаботRow vrRow = ws.plds.СправочникВидыРабот.FindByКод((int)oCh.ObjectID1);
                                    bool skipAdd = vrRow != null && !vrRow.IsКодТипРаботNull() && (vrRow.КодТипРабот == 8 || vrRow.КодТипРабот == 7);

                                    if (oCh.ObjectID2 != null) // новыйВидРаботы
                                    {
                                        // The new work type is added to ВыбранныеВидыРабот only
                                        // when the plan does not already list it, which avoids
                                        // duplicate rows.
                                        if (ws.plds.ВыбранныеВидыРабот.Select("КодВидаРабот = " + oCh.ObjectID2).Length == 0 && !skipAdd)
                                        {
                                            dsSOLBEFEN.ВыбранныеВидыРаботRow dwRow = ws.plds.ВыбранныеВидыРабот.
                                                NewВыбранныеВидыРаботRow();
                                            dwRow["КодВидаРабот"] = oCh.ObjectID2;
                                            dwRow.КодПлана = ws.PRow.Код;
                                            ws.plds.ВыбранныеВидыРабот.AddВыбранныеВидыРаботRow(dwRow);
                                            ListRow.Add(dwRow);
                                        }
                                    }
                                    // Hours of this discipline line recorded under the old work
                                    // type are re-keyed to the new one, and every re-keyed row is
                                    // queued for saving.
                                    foreach (dsSOLBEFEN.ПланыНовыеЧасыRow rowNC in
                                        ws.plds.ПланыНовыеЧасы.Select("КодОбъекта = " + drS.Код +
                                                                      " AND КодВидаРаботы = " + oCh.ObjectID1)
                                        )
                                    {
                                        rowNC["КодВидаРаботы"] = oCh.ObjectID2;
                                        ListRow.Add(rowNC);
                                    }

                                    FacChange = true;
                                    // The correction runs once per matching discipline line, with
                                    // drS limiting it to that line. The whole-plan branch above
                                    // passes null.
                                    OneWayCorrection(oCh, ws, needCorrectLessons, ref ListRow, drS);
                                }
                            }
                        }
                    }
                    else if (TypeOp == 1) //параметры плана
                    {
                        switch (oCh.ObjectName)
                        {
                            case "План":
                                // Header and ministry are written only when they differ or are
                                // empty, so unchanged plans add no row to ListRow and produce no
                                // log entry.
                                if (ws.PParamRow != null && (ws.PParamRow.IsRUPHeaderNull() || ws.PParamRow.RUPHeader != oCh.ObjectID2.ToString()))
                                {
                                    ws.PParamRow.RUPHeader = oCh.ObjectID2.ToString();
                                    ListRow.Add(ws.PParamRow);
                                }
                                break;
                            case "Министерство":
                                if (ws.PParamRow != null && (ws.PParamRow.IsRUPMinistryNull() || ws.PParamRow.RUPMinistry != oCh.ObjectID2.ToString()))
                                {
                                    ws.PParamRow.RUPMinistry = oCh.ObjectID2.ToString();
                                    ListRow.Add(ws.PParamRow);
                                }
                                break;
                            case "ГодНачалаПодготовки":
                                // continue here skips to the next change entry, not the next plan.
                                // The date, approval and protocol cases below write
                                // unconditionally.
                                if (ws.PRow == null) continue;
                                ws.PRow.ГодНачалаПодготовки = (int)SOLBEFEN.Global.GetValueIsDBNull(oCh.ObjectID2);
                                ListRow.Add(ws.PRow);
                                break;
                            case "ПланОдобрен":
                                if (ws.PRow == null) continue;
                                ws.PRow.ПланОдобрен = oCh.ObjectID2.ToString();
                                ListRow.Add(ws.PRow);
                                break;
                            case "ОдобренДата":
                                if (ws.PRow == null) continue;
                                // ObjectID2 is parsed from its text form, so it must be a string
                                // Convert.ToDateTime can read, or the call throws.
                                ws.PRow.ДатаУтверСоветом = Convert.ToDateTime(oCh.ObjectID2.ToString());
                                ListRow.Add(ws.PRow);
                                break;
                            case "ОдобренДок":
                                if (ws.PRow == null) continue;
                                ws.PRow.НомПротокСовета = oCh.ObjectID2.ToString();
                                ListRow.Add(ws.PRow);
                                break;
                            case "IsSevenDaysInLastWeekGYP":
                                //дополнительная проверка на тип ГУП
                                if (ws.PParamRow != null && (ws.PParamRow.IsTypeGYPNull() || ws.PParamRow.TypeGYP==0))
                                {
                                    if( !ws.PParamRow.IsIsSevenDaysInLastWeekGYPNull())
                                        if( ws.PParamRow.IsSevenDaysInLastWeekGYP.ToString() == oCh.ObjectID2.ToString()) continue;
                                    // The flag becomes true only for the exact text "Да"; any
                                    // other value stores false.
                                    ws.PParamRow.IsSevenDaysInLastWeekGYP = (oCh.ObjectID2.ToString() == @"Да" ? true : false);
                                    ListRow.Add(ws.PParamRow);
                                }
                                break;
                        }
                    }
                }

                //обновляем протокол изменений и сохраняем
                if (ListRow.Count > 0)
                {
                    // User info and the log entries are taken from the workspace before the rows
                    // are saved, and only when something changed.
                    SOLBEFEN.Global.SetUserInfo(ws.PRow, false, false);
                    LogData.AddRange(SOLBEFEN.Global.GetLogData(ws));
                }

                //1.2 Сохранение объектов в БД
                RowIsChange = true;
                DataRow dRlocal = null;
                foreach (DataRow dr2 in ListRow)
                {
                    // Every queued row is saved even after a failure. A single failed save marks
                    // the plan as only partly saved and skips all the follow-up steps below.
                    if (SOLBEFEN.Global.SaveRow(dr2) == false) RowIsChange = false;
                }
                
                //2. Сохраняем план
                if (RowIsChange)
                {
                    // Structural cleanup runs only after faculty or work-type changes, and only
                    // when every row saved.
                    if (FacChange) // Удаляем несуществующие объекты для сохранения
                    {
                        ws.DeleteOldRow(ws.PRow.Код);
                        ws.ConvertToOldStruct();
                    }
                    
                    //исправляем нагрузку:
                    if (ucChangeObjects1.ChangeKafInNagr || ucChangeObjects1.MovePrepod || ucChangeObjects1.ChangeFakInGroupAndNagr)
                    {
                        // These direct SQL updates touch shared tables outside the plan and depend
                        // on the wizard's options. DoneCorrectItems keeps a given update from
                        // running twice in one operation.
                        foreach (clsChangeObj oCh in lstO)
                        {
                            if (oCh.ObjectName == "Кафедры") // заменены кафедры
                            {
                                dRlocal = GetRow(ws, oCh.ObjectName, oCh.ObjectIdCl, oCh.ObjectID1);
                                //при переносе нагрузки создаем историю
                                if ((oCh.ObjectID1 != DBNull.Value && dRlocal != null || oCh.ObjectID1 == DBNull.Value && oCh.DiscID != 0))//если заменяли кафедры
                                {
                                    // The key holds plan code, academic year, old department and
                                    // discipline name, so the same load move is not repeated
                                    // within one plan.
                                    compositeParam = ws.PRow.Код + "_" + ws.PRow.УчебныйГод + "_Kaf" + oCh.ObjectID1 + (oCh.DiscName != "" ? "_" + oCh.DiscName : "");
                                    if (ucChangeObjects1.ChangeKafInNagr && !DoneCorrectItems.Contains(compositeParam))
                                    {
                                        // Without a discipline, rows are matched by old
                                        // department, or IS NULL when it is unset. With a
                                        // discipline, they are matched by discipline, plus the old
                                        // department when it is set. The academic year is always
                                        // matched, with quotes doubled. A log entry and a done
                                        // mark are added only when at least one row changed.
                                        if (SOLBEFEN.Global.ExecuteNonQuery("UPDATE dbo.Нагрузка SET dbo.Нагрузка.КодКафедры=" +
                                            (oCh.ObjectID2 == DBNull.Value ? "NULL" : oCh.ObjectID2.ToString()) +
                                            " WHERE dbo.Нагрузка.КодПлана = " + ws.PRow.Код +
                                            (oCh.DiscID != 0 ? (oCh.ObjectID1 == DBNull.Value ? "" : " AND dbo.Нагрузка.КодКафедры = " + oCh.ObjectID1) : " AND dbo.Нагрузка.КодКафедры " + (oCh.ObjectID1 == DBNull.Value ? "IS NULL" : "= " + oCh.ObjectID1)) +
                                            " AND dbo.Нагрузка.УчебныйГод='" + ws.PRow.УчебныйГод.Replace("'", "''") + "'" +
                                            (oCh.DiscID == 0 ? "" : " AND КодДисциплины = " + oCh.DiscID), null) > 0)
                                        {
                                            LogData.Add(new clsLogData(ws.PRow.Код, SOLBEFEN.Global.LogTypes.Plan, ws.PRow.ИмяФайла + " [" + ws.PRow.УчебныйГод + "]" +
                                                (oCh.DiscName != "" ? " / " + oCh.DiscName + @" / Перенесена нагрузка" + (oCh.ObjectID1 == DBNull.Value ? "" : @" с каф. " + oCh.ObjectID1) + @" на каф. " + (oCh.ObjectID2 == DBNull.Value ? "NULL" : oCh.ObjectID2.ToString()) :
                                                @" / Перенесена нагрузка с каф. " + (oCh.ObjectID1 == DBNull.Value ? "NULL" : oCh.ObjectID1.ToString()) + @" на " + (oCh.ObjectID2 == DBNull.Value ? "NULL" : oCh.ObjectID2.ToString()))));
                                            DoneCorrectItems.Add(compositeParam);
                                        }
                                    }
                                }
                                // Teacher moves apply only to whole-plan department replacements,
                                // not to per-discipline ones.
                                if (dRlocal != null && oCh.DiscID == 0) // просто перепривязываем кафедры
                                {
                                    // This key leaves out the plan code. Teachers of a department
                                    // are therefore moved once per academic year and department
                                    // pair, even when several plans replace that department.
                                    compositeParam = ws.PRow.УчебныйГод + "_" + oCh.ObjectID1;
                                    // The target department must also exist in the plan. The
                                    // UPDATE runs only when the earlier conditions hold, because
                                    // && stops at the first false one.
                                    if (ucChangeObjects1.MovePrepod && GetRow(ws, oCh.ObjectName, oCh.ObjectIdCl, oCh.ObjectID2) != null && !DoneCorrectItems.Contains(compositeParam) &&
                                        SOLBEFEN.Global.ExecuteNonQuery("UPDATE dbo.ПреподавателиКафедры SET dbo.ПреподавателиКафедры.КодКафедры=" + oCh.ObjectID2 +
                                            " WHERE dbo.ПреподавателиКафедры.КодКафедры=" + oCh.ObjectID1 +
                                            " AND dbo.ПреподавателиКафедры.УчебныйГод='" + ws.PRow.УчебныйГод.Replace("'", "''")+"'", null) > 0)
                                    {
                                        LogData.Add(new clsLogData(ws.PRow.Код, SOLBEFEN.Global.LogTypes.Plan, 
                                             @"Замена объектов / Перенесены преподаватели с каф. " + (oCh.ObjectID1 == DBNull.Value ? "NULL" : oCh.ObjectID1.ToString()) + " на "+(oCh.ObjectID2 == DBNull.Value ? "NULL" : oCh.ObjectID2.ToString())));
                                        DoneCorrectItems.Add(compositeParam);
                                    }
                                }
                            }
                            else if (oCh.ObjectName == "Факультеты")
                            {
                                dRlocal = GetRow(ws, oCh.ObjectName, oCh.ObjectIdCl, oCh.ObjectID1);
                                if (oCh.ObjectID1 != DBNull.Value && dRlocal!= null)
                                {
                                    compositeParam = ws.PRow.Код + "_" + ws.PRow.УчебныйГод + "_Fac" + oCh.ObjectID1;
                                    if (ucChangeObjects1.ChangeFakInGroupAndNagr && !DoneCorrectItems.Contains(compositeParam))
                                    {
                                        int Ext = 0;
                                        // Groups are selected by old faculty code, plan file name
                                        // and academic year. This shared WHERE clause is used by
                                        // all three statements.
                                        string condQueryReplace = @" WHERE [Код_Факультета] = " + oCh.ObjectID1 + @" AND [Учебный_План] = '" + ws.PRow.ИмяФайла.Replace("'", "''") + "' AND УчебныйГод = '" + ws.PRow.УчебныйГод.Replace("'", "''") + @"'";
                                        // The load and statement updates come before the group
                                        // update because their subqueries find groups by the old
                                        // faculty code. Updating Все_Группы first would leave them
                                        // with nothing to match.
                                        Ext += SOLBEFEN.Global.ExecuteNonQuery("UPDATE dbo.Нагрузка SET dbo.Нагрузка.Факультет = " + (oCh.ObjectID2 == DBNull.Value ? "''" : "(Select Сокращение from Факультеты where Код = " + oCh.ObjectID2 + ")") +
                                          @" WHERE КодГруппы IN (Select Код From Все_Группы " + condQueryReplace + ")", null);
                                        Ext += SOLBEFEN.Global.ExecuteNonQuery(@"UPDATE Все_Ведомости SET [Код_Факультета] = " + (oCh.ObjectID2 == DBNull.Value ? "NULL" : oCh.ObjectID2.ToString()) + @" WHERE Код_Группы IN (Select Код From Все_Группы " + condQueryReplace + ")", null);
                                        Ext += SOLBEFEN.Global.ExecuteNonQuery(@"UPDATE Все_Группы SET [Код_Факультета] = " + (oCh.ObjectID2 == DBNull.Value ? "NULL" : oCh.ObjectID2.ToString()) + condQueryReplace, null);
                                        // Ext is the total number of rows affected by all three
                                        // statements. The move is logged and marked done only if
                                        // something changed.
                                        if (Ext > 0)
                                        {
                                            LogData.Add(new clsLogData(ws.PRow.Код, SOLBEFEN.Global.LogTypes.Plan,
                                                ws.PRow.ИмяФайла + " [" + ws.PRow.УчебныйГод + "] / " + @"Нагрузка и учебные группы перенесены с факультета " + (oCh.ObjectID1 == DBNull.Value ? "NULL" : oCh.ObjectID1.ToString()) + " на " + (oCh.ObjectID2 == DBNull.Value ? "NULL" : oCh.ObjectID2.ToString())));
                                            if (!DoneCorrectItems.Contains(compositeParam)) DoneCorrectItems.Add(compositeParam);
                                        }
                                    }
                                }
                            }
                        }
                    }
                }
                else
                    errMsg += (errMsg != "" ? Environment.NewLine : "") + @"При работе с планом '" + p.ИмяФайла +
                              @"' произошла ошибка. Не все исправленные записи были сохранены успешно!";

                // perc counts plans, so the UI message queue is pumped after every fifth plan.
                if ((perc % 5) == 0)
                    Application.DoEvents();
            }

            // Log entries from all plans are written in one call, including entries from plans
            // that saved only partly.
            SOLBEFEN.Global.SaveLogData(LogData);

            tsProgress.Visible = false;
            Cursor = tmp;
            st.Stop();
            // Elapsed time split into minutes and seconds: 135.7 s gives TM = 2 and TS = 15, shown
            // as "2 мин 15 сек.".
            int TM = (int)(st.Elapsed.TotalSeconds / 60);
            int TS = (int)(st.Elapsed.TotalSeconds - TM * 60);
            // Collected problems are appended to the result text and switch the icon to a warning.
            XtraMessageBox.Show(@"Операция завершена. Время выполнения: " + (TM > 0 ? TM + @" мин " : "") + TS + @" сек." +
                (errMsg != "" ? ("\r\nПри выполнении операции возникли следующие проблемы:\r\n" + errMsg) : ""),
                @"Результат", MessageBoxButtons.OK, (errMsg != "" ? MessageBoxIcon.Warning : MessageBoxIcon.Information));
        }
    }
}
