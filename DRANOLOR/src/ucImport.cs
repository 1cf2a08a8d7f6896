/*
 * Keeps a list of study plans and either imports plan files into the database or moves database
 * plans into another study year, showing per-row progress in a grid. Rows live in the DataTable
 * dt, which the grid displays; the add buttons fill it, and bStart_ItemClick walks it, loading
 * each plan into a SOLBEFEN.clsWorkSpace, checking it, changing it and saving it. While a row is
 * running, dr_in_prog points to it, and the workspace reports progress through UpdateRow into that
 * row's Статус cell. Error and Info hold each row's outcome: gvDS_CustomColumnDisplayText turns
 * Статус and Error into status text, and the tooltip shows Info. The MoveTo flag picks the mode,
 * and GUI_Tuning rebuilds the visible options whenever it changes.
 */
using System;
using System.ComponentModel;
using System.Diagnostics;
using System.Data;
using System.Drawing;
using System.Windows.Forms;

using DevExpress.XtraBars;
using DevExpress.XtraEditors;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraGrid.Views.Grid;
using DevExpress.Utils;

namespace DRANOLOR
{
    public partial class ucImport : UserControl
    {
        /// <summary>
        /// Queue of plans shown in gcDS. Its columns are created by CheckTbl without a type, so
        /// every cell is a string, which is why status checks compare text such as "100".
        /// </summary>
        private DataTable dt = new DataTable();
        public ucImport()
        {
            try
            {
                InitializeComponent();
                // Repeats the year mask that the designer sets on other editors, so only text
                // shaped like four digits, a dash and four digits can be typed into the year
                // combo.
                collYears.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.RegEx;
                collYears.Mask.EditMask = "[0-9]{4}-[0-9]{4}";
                // Null input is blocked because later code calls cmbYear.EditValue.ToString()
                // without a null check.
                collYears.AllowNullInput = DevExpress.Utils.DefaultBoolean.False;

                // The plans panel calls LoadFile when it wants to open its focused row.
                ucPlans1.GetFocusedRow = LoadFile;
                // Shows import mode at start, since b_move starts false.
                GUI_Tuning();
            }
            catch
            {
                MessageBox.Show("ErrImport");
            }
        }
        #region Данные
        /// <summary>
        /// True while the start button is acting as a stop button. A second click inside the
        /// processing loop clears it, and the loop checks it after each Application.DoEvents.
        /// </summary>
        private bool in_progress = false;
        /// <summary>
        /// Row being processed. UpdateRow writes progress into it and does nothing while it is
        /// null.
        /// </summary>
        private DataRow dr_in_prog = null;
        /// <summary>
        /// Prefix for the progress text in move mode. It changes between stages (move, work-program
        /// transfer, duplicate) so the status cell shows which stage the percentage belongs to.
        /// </summary>
        private string move_info="";
        private bool b_move = false;
        /// <summary>
        /// Setting the mode rebuilds the option panel through GUI_Tuning. It does not clear the
        /// queue; rbImport_CheckedChanged does that when the user switches.
        /// </summary>
        public bool MoveTo
        {
            get
            {
                return b_move;
            }
            set
            {
                b_move = value;
                GUI_Tuning();
            }
        }
        #endregion
        /// <summary>
        /// vis_op 1 hides the lower database panel, 2 hides the upper queue panel and 0 shows both;
        /// other values leave the split as it is. A non-empty year re-initialises the plans panel
        /// for that year before reloading it.
        /// </summary>
        public void Show(int vis_op, string year = "", bool chmaster=false)
        {
            base.Show();
            if (vis_op == 1) scMain.Panel2Collapsed = true;
            else if (vis_op == 2) scMain.Panel1Collapsed = true;
            else if (vis_op == 0)
            {
                scMain.Panel1Collapsed = false;
                scMain.Panel2Collapsed = false;
            }
            
            if (year != "") ucPlans1.Init(true, "", null, 0, year, false, true);
            ucPlans1.VisibleWizard(chmaster);
            ucPlans1.LoadPlans("");

            // Rows added from files get Код 0 and rows picked from the database get their plan id,
            // so this drops queued rows that belong to the other mode. It is skipped when the
            // queue panel is hidden.
            if (dt != null && dt.Columns["Код"] != null && !scMain.Panel1Collapsed)
            {
                foreach (DataRow dr in dt.Select(MoveTo ? "Код = 0" : "Код <> 0"))
                    dr.Delete();
                // AcceptChanges turns the deleted rows into real removals from dt.Rows.
                dt.AcceptChanges();
            }
        }
        /// <summary>
        /// Opens a database plan from the plans panel. A missing or unparsable Код yields 0, and
        /// nothing is launched.
        /// </summary>
        void LoadFile(DataRow dr)
        {
            int plID = 0;
            if (dr != null && dr.Table.Columns["Код"] != null)
                int.TryParse(dr["Код"].ToString(), out plID);
            if (plID == 0) return;
            // Two command lines for the same plan id, both with the default parameter string
            // appended. Global.RunProcess receives them as one array.
            string[] prs = new string[] { "UpWF.exe -k " + plID.ToString()+ SOLBEFEN.Global.GetDefUpVOParam(), "UpVO.exe -k " + plID.ToString() + SOLBEFEN.Global.GetDefUpVOParam() };
            Global.RunProcess(prs);
        }

        private void ucImport_Load(object sender, EventArgs e)
        {
            try
            {
                // CheckTbl has to run before the grid binds, so the column field names in the
                // designer find matching columns.
                CheckTbl();
                FillYears();
                // Setting null first makes the grid rebind even if dt is the same object it
                // already shows.
                gcDS.DataSource = null;
                gcDS.DataSource = dt;
            }
            catch
            {
                MessageBox.Show("ErrLoadImport");
            }
        }

        /// <summary>
        /// Makes the radio buttons, captions and option check boxes match MoveTo. It is called from
        /// the constructor, the MoveTo setter and the mode radio handler.
        /// </summary>
        private void GUI_Tuning()
        {
            //Операция
            if (MoveTo)
            {
                rbMove.Checked = true;
                rbMove.ForeColor = System.Drawing.SystemColors.HotTrack;
                rbImport.ForeColor = System.Drawing.Color.LightSlateGray;

                bsiAdd.Visibility = BarItemVisibility.Never;
                bbiAdd.Visibility = BarItemVisibility.Always;
            
                lblSrc.Text = "Сюда добавьте планы, которые необходимо перенести в другой учебный год";

                cmbYear.Caption = "Перенести в учебный год:";
                bStart.Caption = "Начать перенос";
            }
            else
            {
                rbImport.Checked = true;
                rbImport.ForeColor = System.Drawing.SystemColors.HotTrack;
                rbMove.ForeColor = System.Drawing.Color.LightSlateGray;

                bsiAdd.Visibility = BarItemVisibility.Always;
                bbiAdd.Visibility = BarItemVisibility.Never;
                
                lblSrc.Text = "Сюда добавьте планы, которые необходимо импортировать в базу";

                cmbYear.Caption = "Учебный год:";
                bStart.Caption = "Начать импорт";
            }
            // The work-program settings panel is shown only in move mode with work-program import
            // checked. The check box's own handler uses only the check box.
            pSett.Visible = MoveTo && chkImportRP.Checked;
            // Called directly so the sub-option's enabled state matches its parent even when no
            // CheckedChanged event fires.
            chkReplaceIfExist_CheckedChanged(null, null);
            
            // Silent mode is forced on and hidden. bStart_ItemClick turns it off for a run only
            // when Shift is held.
            chkNonQuest.Checked = true;
            chkNonQuest.Visible = false;
            chkSelectYear.Visible = !MoveTo;
            chkDuplicate.Visible = MoveTo;
            chkWithoutCont.Visible = MoveTo;
            chkIgnoreLast.Visible = MoveTo;
            chkMoveContingent.Visible = MoveTo;
            chkImportRP.Visible = MoveTo;

            // Work-program import is allowed only for users who hold the role checked here.
            // Without it the box is disabled, unchecked and marked in its text.
            bool checkRPAccess = SOLBEFEN.Global.ContainsRole("Администратор-РПД", 0, 0);
            chkImportRP.Enabled = checkRPAccess;
            chkImportRP.Text = "Импортировать рабочие программы";
            if (!checkRPAccess)
            {
                chkImportRP.Text += " / Требуется роль Администратор-РПД! /";
                chkImportRP.Checked = false;
            }

        }

        /// <summary>
        /// Recreates dt if it is null and adds the six columns once. Later calls find the columns
        /// present and leave the data alone.
        /// </summary>
        private void CheckTbl()
        {
            if (dt == null) dt = new DataTable();
            if (dt.Columns.Count == 0)
            {
                dt.Columns.Add("Код");
                dt.Columns.Add("ИмяФайла");
                dt.Columns.Add("УчебныйГод");
                dt.Columns.Add("Статус");
                dt.Columns.Add("Info");
                dt.Columns.Add("Error");
            }
        }
        /// <summary>
        /// Fills the year combo with eleven entries, offsets −5 to +5 from the current study year,
        /// and selects offset 0.
        /// </summary>
        private void FillYears()
        {
            for (int i = -5; i <= 5; i++)
                collYears.Items.Add(SOLBEFEN.Global.YearStringByNow(i));
            cmbYear.EditValue = SOLBEFEN.Global.YearStringByNow(0);
        }
        /// <summary>
        /// Pads short numbers with leading zeros and cuts long ones to their first four characters,
        /// so 201617 gives "2016".
        /// </summary>
        private string GetYearString(int y)
        {
            string s = y.ToString();
            if (s.Length < 4)
                for (int i = 0; i < 4 - s.Length; i++)
                    s = "0" + s;
            else if (s.Length > 4)
                s = s.Substring(0,4);
            return s;
        }
        /// <summary>
        /// Queues every plan file in the chosen folder, one extension pattern at a time. Each file
        /// is parsed with RUPInfo only to read its study year, and the row gets Код 0 because it is
        /// not in the database yet.
        /// </summary>
        private void bAddFolder_ItemClick(object sender, ItemClickEventArgs e)
        {
            FolderBrowserDialog fbd = new FolderBrowserDialog();
            fbd.Description = "Укажите каталог с учебными планами";
            if (fbd.ShowDialog() == DialogResult.OK && System.IO.Directory.Exists(fbd.SelectedPath))
            {
                SOLBEFEN.RUPInfo ri = null;
                foreach (string s in System.IO.Directory.GetFiles(fbd.SelectedPath, "*.PL?"))
                {
                    ri = new SOLBEFEN.RUPInfo(s, null, false, false);
                    AddRow(s, 0, ri.Year);
                }
                foreach (string s in System.IO.Directory.GetFiles(fbd.SelectedPath, "*.PL?.XML"))
                {
                    ri = new SOLBEFEN.RUPInfo(s, null, false, false);
                    AddRow(s, 0, ri.Year);
                }
                foreach (string s in System.IO.Directory.GetFiles(fbd.SelectedPath, "*.PL?X"))
                {
                    ri = new SOLBEFEN.RUPInfo(s, null, false, false);
                    AddRow(s, 0, ri.Year);
                }
            }
        }

        /// <summary>
        /// Move mode takes plans from the database through frmPlans. Each picked row brings its
        /// file name, its id, which must convert to int, and its year.
        /// </summary>
        private void bbiAdd_ItemClick(object sender, ItemClickEventArgs e)
        {
            frmPlans f = new frmPlans(true);
            if (f.ShowDialog() == DialogResult.OK)
                foreach (DataRow dr in f._GetPlans())
                    AddRow(dr["ИмяФайла"].ToString(), Convert.ToInt32(dr["Код"]), dr["УчебныйГод"].ToString());
        }
        /// <summary>
        /// Files are picked with the program's plan extension filter. As with folders, RUPInfo
        /// supplies the year and Код stays 0.
        /// </summary>
        private void bAddFiles_ItemClick(object sender, ItemClickEventArgs e)
        {
            OpenFileDialog ofd = new OpenFileDialog();
            ofd.Multiselect = true;
            ofd.Filter = SOLBEFEN.Global.GetPlExtFilter(true, true);
            if (ofd.ShowDialog() == DialogResult.OK)
            {
                SOLBEFEN.RUPInfo ri;
                foreach (string s in ofd.FileNames)
                {
                    ri = new SOLBEFEN.RUPInfo(s, null, false, false);
                    AddRow(s, 0, ri.Year);
                }
            }
        }

        /// <summary>
        /// New rows start with Статус 0 ("waiting"), Error 0 and empty Info, which is also the
        /// state ClearState puts rows back to.
        /// </summary>
        private void AddRow(string name, int ID = 0, string year = "")
        {
            CheckTbl();
            DataRow dr = dt.NewRow();
            dr["Код"] = ID;
            dr["ИмяФайла"] = name;
            dr["УчебныйГод"] = year;
            dr["Статус"] = 0;
            dr["Error"] = 0;
            dr["Info"] = "";
            dt.Rows.Add(dr);
        }

        #region Импорт / экспорт
        /// <summary>
        /// Adds an OldID column holding each plan row's current Код, once per workspace. This must
        /// run before saving so GetRPArray can later pair old and current ids.
        /// </summary>
        private void SaveOldID(SOLBEFEN.clsWorkSpace sws)
        {
            if (sws != null && sws.plds != null && sws.plds.ПланыСтроки.Columns["OldID"] == null)
            {
                sws.plds.ПланыСтроки.Columns.Add("OldID", typeof(int));
                foreach (SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow rup in sws.plds.ПланыСтроки)
                    rup["OldID"] = rup.Код;
            }
        }
        /// <summary>
        /// Builds an N×2 array with OldID in column 0 and the current Код in column 1, one line per
        /// plan row. It returns null when SaveOldID was not called on this workspace.
        /// </summary>
        private int[,] GetRPArray(SOLBEFEN.clsWorkSpace sws)
        {
            if (sws != null && sws.plds != null && sws.plds.ПланыСтроки.Columns["OldID"] != null)
            {
                int[,] result = new int[sws.plds.ПланыСтроки.Count, 2];
                int i = 0;
                foreach (SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow rup in sws.plds.ПланыСтроки)
                {
                    result[i, 0] = (int)rup["OldID"];
                    result[i, 1] = rup.Код;
                    i++;
                }
                return result;
            }
            return null;
        }

        /// <summary>
        /// Runs the queue, or stops a running one: a second click while in_progress flips it back,
        /// and the loop exits at its next check. Holding Shift shows prompts and saves diagnostic
        /// copies of plans that fail to save.
        /// </summary>
        private void bStart_ItemClick(object sender, ItemClickEventArgs e)
        {
            //Подготовка
            bool needShowErr = (Control.ModifierKeys & Keys.Shift) == Keys.Shift;
            chkNonQuest.Checked = !needShowErr;
            // Nothing to do when the grid is empty. The running flag is left untouched in this
            // case.
            if (gvDS.RowCount == 0)
            {
                XtraMessageBox.Show("Не указаны планы для выполнения операции! Начните работу с меню 'Добавить'", "Отмена", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }

            //Старт / Стоп
            in_progress = !in_progress;
            // Swaps the button to "stop" before any work starts. When this click was a stop
            // request, the handler returns right after.
            UpdateMenuItem();
            if (!in_progress) return;
            SOLBEFEN.clsWorkSpace sws = null;
            string msg="", OldMsg = "";
            bool saveAddDupl = false; 
            int maxCourse = 0;
            bool plHasContingent = false;
            string PlanName = "";
            string extentionFile = "";
            SOLBEFEN.Global.SaveStatus res = SOLBEFEN.Global.SaveStatus.OK, resRP = SOLBEFEN.Global.SaveStatus.OK;
            
            dr_in_prog = null;

            //Работа с модулем переноса рабочих программ
            System.Reflection.Assembly assembly = null;
            object o = null;
            System.Reflection.MethodInfo method = null;
            object[] oValue = null;
            object returnValue = null;
            DataRow[] rows = null;
            // The work-program module is loaded only when moving plans with work-program import
            // checked. The constructor takes the user id, a connection and a ref string, and
            // ImportRPs takes the id-pair array, a ref message, the target rule and the source
            // rule.
            string libPatch = SOLBEFEN.Global.GetInstallPath() + @"\Dat\Bin\MMISRP.dll";
            if (MoveTo && chkImportRP.Checked && libPatch!=null)
            {
                // Any load or reflection failure leaves o or method null. The per-row code then
                // adds a "module unavailable" warning instead of transferring work programs.
                try
                {
                    if (System.IO.File.Exists(libPatch)) assembly = System.Reflection.Assembly.LoadFrom(libPatch);
                    if (assembly != null)
                    {
                        Type t_class = assembly.GetType("ELTARIOLab.RPD.RPDManager");
                        System.Reflection.ConstructorInfo c = t_class.GetConstructor(new Type[] { typeof(int), typeof(System.Configuration.ConnectionStringSettings), typeof(string).MakeByRefType() });
                        oValue = new object[] { SOLBEFEN.Global.UserId, new System.Configuration.ConnectionStringSettings("SqlConnect", SOLBEFEN.Global.ConnectionString(), "System.Data.SqlClient"), PlanName };
                        o = c.Invoke(oValue);
                        method = t_class.GetMethod("ImportRPs", new Type[] { typeof(int[,]), typeof(string).MakeByRefType(), typeof(int), typeof(int)});
                    }
                }
                catch (Exception)
                {

                }
            }                
            Stopwatch sw = new Stopwatch();
            sw.Start();
            //Построчная обработка
            for (int i = 0; i < gvDS.RowCount; i++)
            {
                // Lets the UI paint and handle the stop click between rows.
                Application.DoEvents();
                msg = "";
                // Reset for each row, so a work-program warning on one plan does not carry over to
                // the next.
                resRP = SOLBEFEN.Global.SaveStatus.OK;
                if (!in_progress) break; //Нажали кнопку "Стоп"

                // Focusing the row makes the grid's current row the one UpdateRow refreshes.
                gvDS.FocusedRowHandle = i;
                dr_in_prog = (gvDS.GetRow(gvDS.FocusedRowHandle) as DataRowView).Row;
                
                try
                {
                    //Пропускаем обработанные строки
                    if (dr_in_prog["Статус"].ToString() == "100" || 
                        dr_in_prog["Статус"].ToString() == "Успешно загружен" ||
                        dr_in_prog["Статус"].ToString() == "Успешно перенесен") continue;
                    
                    move_info = "Перенос:";
                    // 1% marks the row as started, which also moves it out of the "waiting" text.
                    UpdateRow(1);

                    if (MoveTo)  //Работаем в БД
                    {
                        //Загружаем из базы
                        if (SOLBEFEN.Global.GetValueIsDBNull(dr_in_prog["Код"]) == 0)
                        {
                            res = SOLBEFEN.Global.SaveStatus.Err;
                            msg = "Код плана нулевой. Обработка невозможна!";
                        }
                        else
                        {
                            // Loads the plan by id and routes the workspace's progress reports to
                            // this row.
                            sws = new SOLBEFEN.clsWorkSpace(Convert.ToInt32(dr_in_prog["Код"]));
                            sws.Upd = new SOLBEFEN.clsWorkSpace.Update(UpdateRow);
                            // Original row ids must be captured before any change or save.
                            if (chkImportRP.Checked) SaveOldID(sws);
                        
                            // Case-insensitive match with the target year marks the row as
                            // ignored: status 100, Error 5.
                            if (sws.PRow.УчебныйГод.ToLower() == cmbYear.EditValue.ToString().ToLower())
                            {
                                UpdateRow(100);     
                                dr_in_prog["Error"] = 5;
                                dr_in_prog["Info"] = "План был проигнорирован, т.к. год переноса совпадает с исходным годом";
                                continue;
                            }
                            
                            sws.PRow.УчебныйГод = cmbYear.EditValue.ToString();
                            // ChkAccessPlan sees the plan as a new row in the target year. On
                            // refusal its message becomes the row's Info.
                            if (!SOLBEFEN.Global.ChkAccessPlan(sws.PRow, System.Data.DataRowState.Added, ref msg))
                            {
                                UpdateRow(100);     
                                dr_in_prog["Error"] = 5;
                                dr_in_prog["Info"] = msg;
                                continue;
                            }

                            //Есть ли контингент
                            plHasContingent = sws.plds.ПланыКонтингент.Select("(ЧислоОбучающихся > 0 OR ЧислоПолучДопКвалификацию > 0 OR ЧислоСдающихКандидатскиеЭкзамены > 0 OR ЧислоСоискателей > 0) AND Курс is not null").Length > 0;
                            if (!plHasContingent && !chkWithoutCont.Checked)
                            {
                                UpdateRow(100);     
                                dr_in_prog["Error"] = 5;
                                dr_in_prog["Info"] = "План был проигнорирован, т.к. отсутствуют курсы с контингентом";
                                continue;
                            }

                            //Проверяем, не содержит ли план контингента только на последнем курсе
                            maxCourse = sws.MaxCourse;
                            if (plHasContingent && chkIgnoreLast.Checked && sws.plds.ПланыКонтингент.Select("(ЧислоОбучающихся > 0 OR ЧислоПолучДопКвалификацию > 0 OR ЧислоСдающихКандидатскиеЭкзамены > 0 OR ЧислоСоискателей > 0) AND Курс is not null AND Курс <> " + maxCourse.ToString()).Length == 0)
                            {
                                UpdateRow(100);     
                                dr_in_prog["Error"] = 5;
                                dr_in_prog["Info"] = "План был проигнорирован, т.к. содержит контингент только на последнем курсе обучения";
                                continue;
                            }

                            //Создаем дубликат, если есть контингент
                            saveAddDupl = sws.plds.ПланыКонтингент.Select("(ЧислоОбучающихся > 0 OR ЧислоПолучДопКвалификацию > 0 OR ЧислоСдающихКандидатскиеЭкзамены > 0 OR ЧислоСоискателей > 0) AND Курс = 1").Length > 0;

                            //Сдвигаем контингент
                            if (chkMoveContingent.Checked)
                                for (int k = sws.plds.ПланыКонтингент.Count - 1; k >= 0; k--)
                                    if (sws.plds.ПланыКонтингент[k].IsКурсNull() || sws.plds.ПланыКонтингент[k].Курс >= maxCourse ||
                                        SOLBEFEN.Global.GetValueIsDBNull(sws.plds.ПланыКонтингент[k]["ЧислоОбучающихся"]) == 0 &&
                                        SOLBEFEN.Global.GetValueIsDBNull(sws.plds.ПланыКонтингент[k]["ЧислоПолучДопКвалификацию"]) == 0 &&
                                        SOLBEFEN.Global.GetValueIsDBNull(sws.plds.ПланыКонтингент[k]["ЧислоСдающихКандидатскиеЭкзамены"]) == 0 &&
                                        SOLBEFEN.Global.GetValueIsDBNull(sws.plds.ПланыКонтингент[k]["ЧислоСоискателей"]) == 0)
                                        sws.plds.ПланыКонтингент[k].Delete();
                                    else sws.plds.ПланыКонтингент[k].Курс += 1;
                            
                            // Presumably prepares the workspace to be saved as a new plan. Its
                            // load status is reset before saving.
                            sws.AsCopy(0);
                            sws.PRow.СтатусВНагрузке = 0;
                            sws.AddPreemInfo(sws.PRow.Код, sws.PRow["КодАктивногоООП"], 1);
                            
                            //Проверка существования плана
                            int cntUtv = 0;
                            // An existing plan with the same file name in the target year stops
                            // the row when replacing is off, or when approved plans are protected
                            // and cntUtv reports at least one.
                            if (SOLBEFEN.Global.PlanExist(sws.PRow.ИмяФайла, sws.PRow["УчебныйГод"].ToString(), SOLBEFEN.Global.cnn, 0, ref cntUtv))
                                if (!chkReplaceIfExist.Checked || (chkNoReplaceUtv.Checked && cntUtv > 0))
                                {
                                    UpdateRow(100);     
                                    dr_in_prog["Error"] = 5;
                                    dr_in_prog["Info"] = "План был проигнорирован, т.к. в целевом учебном году уже существует план с таким именем" + (chkNoReplaceUtv.Checked && cntUtv > 0 ? ", и он утвержден" : "");
                                    continue;
                                }

                            //Сохраняем план без контингента
                            res = sws.SaveToDB(chkNonQuest.Checked, ref msg, false, false);
                            // Any non-OK save, such as a warning, counts as an error here, and the
                            // later work-program and duplicate steps are skipped.
                            if (res != SOLBEFEN.Global.SaveStatus.OK)
                            {
                                if(needShowErr && res == SOLBEFEN.Global.SaveStatus.Err)
                                    DiagnosticSaveWS(sws);
                                res = SOLBEFEN.Global.SaveStatus.Err;
                            }
                            //Получаем РПД
                            else if (chkImportRP.Checked)
                            {
                                Application.DoEvents(); // обработь ввода чтобы была возможность отменить операцию
                                move_info = "Перенос РП:";
                                if (o != null && method != null)
                                {
                                    // Target rule: 2 deletes existing work programs, 1 keeps them
                                    // and transfers nothing, 0 adds alongside. Source rule: 1
                                    // moves only the last one, 0 moves all. The ref message comes
                                    // back in oValue[1].
                                    oValue = new object[] { GetRPArray(sws), "", rbKillRP.Checked ? 2 : rbNoMove.Checked ? 1: 0, rbMoveLast.Checked?1:0 };
                                    returnValue = method.Invoke(o, oValue);
                                    if (oValue[1] != null)
                                    {
                                        resRP = SOLBEFEN.Global.SaveStatus.Warn;
                                        msg += (msg != "" ? "\r\n" : "") + "Во время переноса РПД возникли проблемы:\r\n" + oValue[1].ToString();
                                    }
                                    // Rows with a non-empty log are problems. When showDiscName is
                                    // blank, the discipline name is looked up by trgRupRowId in
                                    // the saved plan, falling back to an empty string.
                                    if (returnValue is DataTable)
                                    {
                                        rows = (returnValue as DataTable).Select("ISNULL(log, '') <> ''");
                                        if (rows.Length > 0)
                                        {
                                            resRP = SOLBEFEN.Global.SaveStatus.Warn;
                                            msg += (msg != "" ? "\r\n" : "") + "Во время переноса РПД возникли проблемы:\r\n";
                                            foreach (DataRow dr in rows)
                                                msg += (dr["showDiscName"].ToString() == "" && sws!=null && int.TryParse(dr["trgRupRowId"].ToString(), out int id) ? sws.plds.ПланыСтроки.FindByКод(id)?.Дисциплина ?? "" : dr["showDiscName"].ToString()) + " / " + dr["log"]?.ToString() + "\r\n";
                                        }
                                    }
                                }
                                else
                                {
                                    resRP = SOLBEFEN.Global.SaveStatus.Warn;
                                    msg += "\r\nНе удалось выполнить перенос РПД, т.к. недоступен соответствующий модуль\r\n" + msg;
                                }
                            }
                         
                            //Сохраняем план с контингентом
                            if (saveAddDupl && res == SOLBEFEN.Global.SaveStatus.OK && chkDuplicate.Checked)
                            {
                                move_info = "Создание дубликата:";
                                // Reloads the original plan from the database, so the duplicate
                                // starts from unshifted contingent rather than the copy just
                                // saved.
                                sws = new SOLBEFEN.clsWorkSpace(Convert.ToInt32(dr_in_prog["Код"]));
                                sws.Upd = new SOLBEFEN.clsWorkSpace.Update(UpdateRow);
                                if (chkImportRP.Checked) SaveOldID(sws);
                                sws.PRow.УчебныйГод = cmbYear.EditValue.ToString();
                                // The training start year is the first four characters of the
                                // target year string. The conversion throws if they are not
                                // digits, and the catch below records that.
                                sws.PRow.ГодНачалаПодготовки = Convert.ToInt32(sws.PRow.УчебныйГод.Substring(0, 4));

                                //Удаляем все курсы кроме первого
                                for (int k = sws.plds.ПланыКонтингент.Count - 1; k >= 0; k--)
                                    if (sws.plds.ПланыКонтингент[k].IsКурсNull() || sws.plds.ПланыКонтингент[k].Курс != 1)
                                        sws.plds.ПланыКонтингент[k].Delete();
                                sws.plds.ПланыКонтингент.AcceptChanges();

                                //Изменяем имя файла
                                PlanName = System.IO.Path.GetFileNameWithoutExtension(sws.PRow.ИмяФайла);
                                extentionFile = System.IO.Path.GetExtension(sws.PRow.ИмяФайла);
                                // Example: "plan.plx" becomes "plan(1).plx", so the duplicate does
                                // not clash with the moved plan's name.
                                sws.PRow.ИмяФайла = PlanName + "(1)" + extentionFile;
                                                                
                                sws.AsCopy(0);
                                sws.PRow.СтатусВНагрузке = 0;
                                sws.AddPreemInfo(sws.PRow.Код, sws.PRow["КодАктивногоООП"], 5);
                                // OldMsg collects this save's message so it can be added to msg
                                // with its own heading.
                                res = sws.SaveToDB(chkNonQuest.Checked, ref OldMsg, false, false);
                                if (res != SOLBEFEN.Global.SaveStatus.OK)
                                {
                                    if (needShowErr && res == SOLBEFEN.Global.SaveStatus.Err)
                                        DiagnosticSaveWS(sws);
                                    res = SOLBEFEN.Global.SaveStatus.Err;
                                    msg += "\r\nВо время создания дупликата плана на первый курс произошла ошибка: " + OldMsg;
                                }
                                else
                                {
                                    msg += "\r\nДубликат плана на первый курс успешно создан!";
                                    //Получаем РПД
                                    if (chkImportRP.Checked)
                                    {
                                        Application.DoEvents(); // обработь ввода чтобы была возможность отменить операцию
                                        move_info = "Перенос РП:";
                                        if (o != null && method != null)
                                        {
                                            oValue = new object[] { GetRPArray(sws), "", rbKillRP.Checked ? 2 : rbNoMove.Checked ? 1 : 0, rbMoveLast.Checked ? 1 : 0 };
                                            returnValue = method.Invoke(o, oValue);
                                            if (oValue[1] != null)
                                            {
                                                resRP = SOLBEFEN.Global.SaveStatus.Warn;
                                                msg += (msg != "" ? "\r\n" : "") + "Во время переноса РПД в дубликат плана возникли проблемы:\r\n" + oValue[1].ToString();
                                            }
                                            if (returnValue is DataTable)
                                            {
                                                rows = (returnValue as DataTable).Select("ISNULL(log, '') <> ''");
                                                if (rows.Length > 0)
                                                {
                                                    resRP = SOLBEFEN.Global.SaveStatus.Warn;
                                                    msg += (msg != "" ? "\r\n" : "") + "Во время переноса РПД в дубликат плана возникли проблемы:\r\n";
                                                    foreach (DataRow dr in rows)
                                                        msg += (dr["showDiscName"].ToString() == "" && sws != null && int.TryParse(dr["trgRupRowId"].ToString(), out int id) ? sws.plds.ПланыСтроки.FindByКод(id)?.Дисциплина ?? "" : dr["showDiscName"].ToString()) + " / " + dr["log"]?.ToString() + "\r\n";
                                                }
                                            }
                                        }
                                        else
                                        {
                                            resRP = SOLBEFEN.Global.SaveStatus.Warn;
                                            msg += "\r\nНе удалось выполнить перенос РПД для дубликата плана, т.к. недоступен соответствующий модуль\r\n" + msg;
                                        }
                                    }
                                }
                                
                            }
                        }
                    }
                    else        //Пишем в БД
                    {
                        //Загружаем из файла
                        sws = new SOLBEFEN.clsWorkSpace(dr_in_prog["ИмяФайла"].ToString(), true, "", "", "", false);
                        UpdateRow(5);
                        sws.Upd = new SOLBEFEN.clsWorkSpace.Update(UpdateRow);
                        if (sws.PRow != null)
                        {
                            // The year from the combo is used when the file has none or the user
                            // forces the chosen year.
                            if (sws.PRow.IsУчебныйГодNull() || chkSelectYear.Checked)
                                sws.PRow.УчебныйГод = cmbYear.EditValue.ToString();
                            sws.PRow.СтатусВНагрузке = -7;
                        }
                        if (!SOLBEFEN.Global.ChkAccessPlan(sws.PRow, System.Data.DataRowState.Added, ref msg))
                        {
                            UpdateRow(100);     
                            dr_in_prog["Error"] = 5;
                            dr_in_prog["Info"] = msg;
                            continue;
                        }

                        int cntUtv = 0;
                        if (SOLBEFEN.Global.PlanExist(sws.PRow.ИмяФайла, sws.PRow["УчебныйГод"].ToString(), SOLBEFEN.Global.cnn, 0, ref cntUtv))
                            if (!chkReplaceIfExist.Checked || (chkNoReplaceUtv.Checked && cntUtv > 0))
                            {
                                UpdateRow(100);     
                                dr_in_prog["Error"] = 5;
                                dr_in_prog["Info"] = "План был проигнорирован, т.к. в целевом учебном году уже существует план с таким именем" + (chkNoReplaceUtv.Checked && cntUtv > 0 ? ", и он утвержден" : "");
                                continue;
                            }
                        
                        // Import saves use the default optional arguments, unlike the move branch.
                        res = sws.SaveToDB(chkNonQuest.Checked, ref msg);
                        if (needShowErr && res == SOLBEFEN.Global.SaveStatus.Err) DiagnosticSaveWS(sws);
                        // HasNewHbks means the plan uses reference entries the database does not
                        // have. In silent mode they are synced from the database and the save is
                        // retried once. Otherwise the user may open the sync wizard, and the loop
                        // repeats while the save still reports new entries.
                        while (res == SOLBEFEN.Global.SaveStatus.HasNewHbks)
                            if (chkNonQuest.Checked)
                            {
                                // This dt is a local loop variable, not the queue field.
                                foreach (DataTable dt in sws.HandbooksForSync(false))
                                    SOLBEFEN.Global.UseHandbookFromDB(dt, Global.cnn);
                                res = sws.SaveToDB(chkNonQuest.Checked, ref msg);
                                if (res == SOLBEFEN.Global.SaveStatus.HasNewHbks) res = SOLBEFEN.Global.SaveStatus.Err; //Если справочники опять кривые
                            }
                            else if (XtraMessageBox.Show("Необходимо синхронизировать справочники! Открыть мастер синхронизации?", "Запрос", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) == DialogResult.OK)
                            {
                                Sync.frmSync fs = new Sync.frmSync(sws, null, false);
                                fs.ShowDialog();
                                res = sws.SaveToDB(chkNonQuest.Checked, ref msg);
                            }
                            else
                                res = SOLBEFEN.Global.SaveStatus.Err;
                    }
                    // A plan that saved OK but had work-program problems records the work-program
                    // status. Otherwise the save status is stored as its integer value, which the
                    // grid's colouring and status text read.
                    dr_in_prog["Error"] = (int)(resRP != SOLBEFEN.Global.SaveStatus.OK && res == SOLBEFEN.Global.SaveStatus.OK ? resRP : res);
                    dr_in_prog["Info"] = msg;
                }
                catch (Exception ex)
                {
                    // Error 4 shows as "Ошибка" and paints the row red, through the designer's
                    // format condition.
                    dr_in_prog["Error"] = 4;
                    dr_in_prog["Info"] = "Во время обработки плана возникли непредвиденные ошибки:\r\n"+ ex.Message + "\r\n" + msg; 
                }
                // Pushes this row's final values to the grid.
                gvDS.UpdateCurrentRow();
            }
            sw.Stop();
            // Splits the elapsed time: 125.7 s gives 2 min and (int)(125.7 − 120) = 5 s.
            int robotTimeMin = (int)(sw.Elapsed.TotalSeconds/60), robotTimeSec = (int)(sw.Elapsed.TotalSeconds - robotTimeMin * 60);
            XtraMessageBox.Show("Операция завершена. Время выполнения: " + (robotTimeMin > 0 ? robotTimeMin.ToString() + " мин " : "") + robotTimeSec.ToString() + " сек.", "Результат", MessageBoxButtons.OK, MessageBoxIcon.Information);

            //Обновляем вкладку "Планы в БД"
            SOLBEFEN.Global.need_update_plbase = !MoveTo;

            in_progress = false;
            dr_in_prog = null;
            UpdateMenuItem();
            ucPlans1.LoadPlans("");
        }

        /// <summary>
        /// Writes a failed workspace to a diagnostic folder on the desktop, named after the plan
        /// file, or after the default new-plan name plus ".plx". Any IO error is swallowed so
        /// diagnostics never stop the run.
        /// </summary>
        void DiagnosticSaveWS(SOLBEFEN.clsWorkSpace tempws)
        {
            if (tempws == null || tempws.PRow == null) return;
            string path = Environment.GetFolderPath(Environment.SpecialFolder.Desktop);
            path = System.IO.Path.Combine(path, "ELTARIOLabDiagnostic");
            try
            {
                if (!System.IO.Directory.Exists(path)) System.IO.Directory.CreateDirectory(path);
                tempws.SaveToFile(path + @"\" + (!tempws.PRow.IsИмяФайлаNull() ? tempws.PRow.ИмяФайла : tempws.DefNewPlanName() + ".plx"));
            }
            catch { }
        }

        /// <summary>
        /// The start button shows a stop caption and icon while running, and the mode's start
        /// caption otherwise.
        /// </summary>
        private void UpdateMenuItem()
        {
            string msg = MoveTo ? "Начать перенос" : "Запустить импорт";
            Bitmap img = DRANOLOR.Properties.Resources.navigate_right;
            if (in_progress)
            {
                msg = "Остановить";
                img = DRANOLOR.Properties.Resources.media_stop;
            }

            bStart.Caption = msg;
            bStart.Glyph = img; 
        }
        /// <summary>
        /// Progress callback for both this code and the workspace. Values are clamped to 0–100, so
        /// 130 shows as 100. Calls outside a run are ignored because dr_in_prog is null.
        /// </summary>
        private void UpdateRow(int perc)
        {
            if (dr_in_prog == null) return;
            if (perc < 0) perc = 0;
            if (perc > 100) perc = 100;
            dr_in_prog["Статус"] = perc;
            gvDS.UpdateCurrentRow();
            // A full refresh repaints the progress bar while the UI thread is busy saving.
            this.gcDS.Refresh();
        }
        #endregion

        #region Контекстное меню
        private void gcDS_KeyDown(object sender, KeyEventArgs e)
        {
            // Delete removes the selected rows and Backspace resets their status, each after its
            // own confirmation.
            if (e.KeyCode == Keys.Delete) DeleteRows();
            else if (e.KeyCode == Keys.Back) ClearState();
        }

        private void bDelete_ItemClick(object sender, ItemClickEventArgs e)
        {
            DeleteRows();
        }
        private void cmiDelete_Click(object sender, EventArgs e)
        {
            DeleteRows();
        }
        private void DeleteRows()
        {
            if (gvDS.SelectedRowsCount == 0)
            {
                XtraMessageBox.Show("Выберите запись, которую необходимо удалить!", "Отмена операции", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }
            if (XtraMessageBox.Show("Вы уверены, что хотите удалить выбранные записи?", "ВНИМАНИЕ!!!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) == DialogResult.No)
                return;
            
            // Deleting through the view removes the rows from the bound dt.
            gvDS.DeleteSelectedRows();
        }

        private void bClearState_ItemClick(object sender, ItemClickEventArgs e)
        {
            ClearState();
        }
        private void cmiClearState_Click(object sender, EventArgs e)
        {
            ClearState();
        }
        /// <summary>
        /// Resets the selected rows to the "waiting" state, so the next run processes them again
        /// instead of skipping them as status 100.
        /// </summary>
        private void ClearState()
        {
            if (gvDS.SelectedRowsCount == 0)
            {
                XtraMessageBox.Show("Выберите запись, для которой необходимо сбросить статус!", "Отмена операции", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }
            if (XtraMessageBox.Show("Вы уверены, что хотите сбросить статус для выбранных записей?", "ВНИМАНИЕ!!!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) == DialogResult.No)
                return;

            // Negative handles are group rows and have no data row behind them.
            for (int i = gvDS.SelectedRowsCount - 1; i >= 0; i--)
                if (gvDS.GetSelectedRows()[i] >= 0)
                {
                    DataRow dr = gvDS.GetDataRow(gvDS.GetSelectedRows()[i]);
                    dr["Статус"] = 0;
                    dr["Error"] = 0;
                    dr["Info"] = "";
                }
        }


        
        private void bbiClearList_ItemClick(object sender, ItemClickEventArgs e)
        {
            ClearList();
        }
        private void cmiClearList_Click(object sender, EventArgs e)
        {
            ClearList();
        }
        private void ClearList()
        {
            if (XtraMessageBox.Show("Вы уверены, что хотите очистить список?", "ВНИМАНИЕ!!!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) == DialogResult.No)
                return;
            // Selecting everything reuses the view's delete path, so the bound table empties the
            // same way as in DeleteRows.
            gvDS.SelectAll();
            gvDS.DeleteSelectedRows();
        }


        private void bbiClearAllState_ItemClick(object sender, ItemClickEventArgs e)
        {
            ClearAllState();
        }
        private void tsmiClearAllState_Click(object sender, EventArgs e)
        {
            ClearAllState();
        }

        /// <summary>
        /// Selects every row first, so ClearState's confirmation covers the whole list.
        /// </summary>
        private void ClearAllState()
        {
            gvDS.SelectAll();
            ClearState();
        }

        private void Message(string caption, string text, MessageBoxButtons buttons, MessageBoxIcon icon)
        {
            XtraMessageBox.Show(text, caption, buttons, icon);
        }

        private void ttInfo_GetActiveObjectInfo(object sender, ToolTipControllerGetActiveObjectInfoEventArgs e)
        {
            // Only fills a tooltip when no other source supplied one. Hovering a status cell shows
            // that row's Info text.
            if (e.Info == null && e.SelectedControl == gcDS)
            {
                GridView view = this.gcDS.FocusedView as GridView;
                DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitInfo info = view.CalcHitInfo(e.ControlMousePosition);
                if (info.InRowCell && info.Column.FieldName == "Статус")
                {
                    string text = view.GetRowCellDisplayText(info.RowHandle, "Info");
                    // The id combines row handle and column, so the controller treats each cell as
                    // a separate object and updates the tip when the mouse moves to another row.
                    string id = info.RowHandle.ToString() + " - " + info.Column.ToString();
                    e.Info = new ToolTipControlInfo(id, text);
                }
            }
        }
        #endregion
        /// <summary>
        /// Turns the numeric Статус and Error into words. 0 is waiting; 100 with Error 5 is
        /// ignored, with 6 done with problems, otherwise success. Other values show an error for
        /// Error 4, and otherwise the stage prefix and percentage.
        /// </summary>
        private void gvDS_CustomColumnDisplayText(object sender, DevExpress.XtraGrid.Views.Base.CustomColumnDisplayTextEventArgs e)
        {
            if (e.IsForGroupRow) return;
            DataRow dr = gvDS.GetDataRow(gvDS.GetRowHandle(e.ListSourceRowIndex));
            if (dr == null) return;

            if (e.Column.FieldName == "Статус")
            {
                string st = e.Value.ToString();
                // Error is read through GetValueIsDBNull so an empty cell gives 0 and the cast
                // does not fail.
                int err = (int)SOLBEFEN.Global.GetValueIsDBNull(dr["Error"]);
                
                if (st == "0") e.DisplayText = "Ожидает " + (MoveTo ? "переноса" : "загрузки");
                else if (st == "100")
                    if (err == 5) e.DisplayText = "Проигнорирован";
                    else if (err == 6) e.DisplayText = (MoveTo ? "Перенесен" : "Загружен") + ", но есть проблемы";
                    else e.DisplayText = "Успешно " + (MoveTo ? "перенесен" : "загружен");
                else
                    if(err == 4) e.DisplayText = "Ошибка";
                    else e.DisplayText = (MoveTo ? move_info : "Загрузка:") + st + "%";
            }
        }        
       
        /// <summary>
        /// Runs when the user switches mode. rbImport.Checked equal to b_move means the new choice
        /// differs from the current mode.
        /// </summary>
        private void rbImport_CheckedChanged(object sender, EventArgs e)
        {
            if (rbImport.Checked == b_move && dt != null)
            {
                // Any row not at status 100 needs confirmation. OK stops the scan and the list is
                // cleared. Cancel calls GUI_Tuning, which puts the radio buttons back to the
                // current mode, and returns.
                foreach (DataRow dr in dt.Rows)
                    if (dr["Статус"].ToString() != "100" && dr["Статус"].ToString() != "Успешно загружен")
                    {
                        if (System.Windows.Forms.MessageBox.Show("В списке задач имеются неоконченные задачи. Если Вы смените тип операции, эти задачи будут удалены. Продолжить?", "Подтвердите операцию", System.Windows.Forms.MessageBoxButtons.OKCancel, System.Windows.Forms.MessageBoxIcon.Question) == System.Windows.Forms.DialogResult.OK)
                            break;
                        GUI_Tuning();
                        return;
                    }
                
                // Rows are cleared after confirmation, and also when every row had finished.
                dt.Rows.Clear();
            }

            b_move = !rbImport.Checked;
            GUI_Tuning();
        }

        private void cmbYear_EditValueChanged(object sender, EventArgs e)
        {
            // Normalises typed text with YearCorrect and writes the result back into the combo.
            cmbYear.EditValue = SOLBEFEN.Global.YearCorrect(cmbYear.EditValue.ToString());
        }

        private void bHideTopPanel_ItemClick(object sender, ItemClickEventArgs e)
        {
            scMain.Panel1Collapsed = !scMain.Panel1Collapsed;
        }
        private void bHideBottomPanel_ItemClick(object sender, ItemClickEventArgs e)
        {
            scMain.Panel2Collapsed = !scMain.Panel2Collapsed;
        }

        private void bbiSaveReport_ItemClick(object sender, ItemClickEventArgs e)
        {
            // The Info column is hidden in the grid, so it is shown just long enough for
            // Global.SaveLog to include it in the report.
            cInfo.Visible = true;
            Global.SaveLog(gvDS);
            cInfo.Visible = false;
        }

        private void chkReplaceIfExist_CheckedChanged(object sender, EventArgs e)
        {
            // Protecting approved plans only matters when replacing is on.
            chkNoReplaceUtv.Enabled = chkReplaceIfExist.Checked;
        }

        private void chkImportRP_CheckedChanged(object sender, EventArgs e)
        {
            // GUI_Tuning also requires move mode for this panel. This handler looks only at the
            // check box.
            pSett.Visible = chkImportRP.Checked;
        }        

    }
}
