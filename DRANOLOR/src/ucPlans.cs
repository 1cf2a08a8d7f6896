/*
 * Shows plans in a grid so the user can tick or select them, and returns the chosen rows to the
 * host control. Init sets the mode, extra query, preselected codes and view option, and builds the
 * workspace whose Планы table gets a Select tick column. LoadPlans then fetches plans with a
 * query-side condition, and FilterStringChange turns filter panel settings into a DataView row
 * filter, reloading only when the year, the update flag or a contingent flag changes. GetPlans
 * picks the result from ticked rows first, then selected rows, then the focused row, then a single
 * remaining row. ChangeStatus applies a status to that result and shows collected messages in a
 * log form.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using SOLBEFEN;
using DevExpress.XtraEditors;
using DevExpress.XtraEditors.Repository;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Views.Grid;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraPrinting;

namespace DRANOLOR
{
    public partial class ucPlans : UserControl
    {
        public SendFocusedRow GetFocusedRow;

        public ContingentOperationHandle RunContingentOperation;

        public KeyDwn AfterKeyDown;

        /// <summary>
        /// Codes of plans unticked while a preselected list is in use; SelectChanged adds a code on
        /// untick and removes it on re-tick, and LoadPlans leaves these codes unticked when it
        /// restores ticks.
        /// </summary>
        public List<int> DeletedObjects { get; private set; } = new List<int>();

        /// <summary>
        /// Init replaces this with the caller's list, which may be null; being a reference, the
        /// caller's own list is edited by SelectChanged. When it is non-null, GetPlans returns
        /// exactly these codes and ignores the grid selection.
        /// </summary>
        private List<int> UsObjects = new List<int>();

        private SOLBEFEN.clsWorkSpace ws; 

        /// <summary>
        /// Counts VisibleChanged events so that the first one, raised on initial display, does not
        /// trigger a reload.
        /// </summary>
        private int views = 0;
        /// <summary>
        /// Row filter built by FilterStringChange and applied on the client in Fill, unlike
        /// add_filter, which goes into the load query.
        /// </summary>
        private string filter_string = "";

        private string year = SOLBEFEN.Global.YearDefault;
        /// <summary>
        /// True while LoadPlans runs, so SelectChanged ignores the Select values that LoadPlans
        /// writes itself.
        /// </summary>
        private bool loaddata = false;
        private bool for_contingent = false;
        /// <summary>
        /// 0 keeps the full toolbar and the transform menu; any value above 0 hides grid columns
        /// from index 3 on and the editing buttons; 1 also shows the contingent and save-list
        /// buttons and loads with the contingent flag; 2 shows the footer.
        /// </summary>
        private int viewoption = 0;

        /// <summary>
        /// Remembered so FilterStringChange can detect a change; these flags feed the load query,
        /// so a toggle requires a reload rather than a refilter.
        /// </summary>
        private bool without_cont_pl = false, without_cont_dek = false;
        /// <summary>
        /// Last query-side condition, reused when the control becomes visible again.
        /// </summary>
        private string cur_add_filter = "";

        private bool multiselect = true;
        private string addQuery = "";

        private string sRegPath = @"HKEY_CURRENT_USER\SOFTWARE\DORVONOR Laboratory\ELTARIOStart\Layouts\gvPlan";
        public ucPlans()
        {
            InitializeComponent();
            SetLayout();
        }

        /// <summary>
        /// An empty year keeps the current one. Example: Init(false, "", null, 2) gives single
        /// selection, a footer, only the first three columns visible, a name width of 250, and no
        /// contingent flag in the load.
        /// </summary>
        public void Init(bool multiselect = true, string addQuery = "", List<int> UsObjects = null, int view_option = 0, string year = "", bool lock_year = false, bool allowMenu = true)
        {
            if (year != "")
            {
                this.year = SOLBEFEN.Global.YearCorrect(year);
            }
            this.multiselect = multiselect;
            for_contingent = (view_option == 1);
            viewoption = view_option;
            this.addQuery = addQuery;
            gvPlan.OptionsSelection.MultiSelect = multiselect;
            this.UsObjects = UsObjects;

            ucChangeObjects1.Dock = DockStyle.Fill;
            ucChangeObjects1.Start = StartChange;
            ucChangeObjects1.Close = VisibleWizard;
            ActionCode = 0;

            // A new workspace is built on every call, so calling Init again drops the rows, ticks
            // and handlers that were attached to the previous table.
            ws = new SOLBEFEN.clsWorkSpace(true);
            ws.plds.EnforceConstraints = false;
            // Every tick method, GetPlans and LoadPlans read this column, and it must exist before
            // the grid is bound.
            ws.plds.Планы.Columns.Add("Select", typeof(bool));
            ws.plds.Планы.Columns.Add("OOPName", typeof(string), "КодООП");

            SetDataSources();

            // FilterStringChange is the callback the filter panel calls on each change. The year
            // passed is already corrected, and lock_year is forwarded.
            Filter.Init(ws, FilterStringChange, null, (view_option > 0), this.year, lock_year);
            _CollapseFilter(1);
            if (UsObjects != null)
            {
                // Attached only when a preselected list exists, because SelectChanged reads and
                // edits UsObjects without a null check.
                ws.plds.Планы.ColumnChanged += SelectChanged;
            }

            tsbSaveList.Visible = (view_option == 1);
            if (view_option > 0)
            {
                gvPlan.OptionsView.ShowFooter = (view_option == 2);
                // Starting at 3 leaves the first three grid columns visible in the reduced views.
                for (int c = 3; c < gvPlan.Columns.Count; c++)
                {
                    gvPlan.Columns[c].Visible = false;
                }
                gvPlan.Columns["ИмяФайла"].Width = ((view_option == 1) ? 150 : 250);

                bDelete.Visible = false;
                tsbClearAuthor.Visible = false;
                tsbRename.Visible = false;
                tsbDuplicatePlan.Visible = false;
                tsbReplace.Visible = false;
                tsddChangeStatus.Visible = false;
                tsddbVisibility.Visible = false;
                tsddbReports.Visible = false;
                tsbCheckContingent.Visible = (view_option == 1);
                tsbDistrContingent.Visible = (view_option == 1);
            }

            tsddbTransformPlan.Visible = (view_option == 0);
            tsMenu.Visible = allowMenu;
            if (!allowMenu && multiselect) // показ только меню (superTip) для выбора нескольких планов при добавлении в список
            {
                tsMenu.Visible = true;
                // Only the four tick and untick buttons stay visible.
                foreach (ToolStripItem tsmi in tsMenu.Items)
                {
                    if (tsmi.Name != tsbSelectAllFiltered.Name && tsmi.Name != tsbUnSelectAll.Name && tsmi.Name != tsbSelectSel.Name && tsmi.Name != tsbUnSelectSel.Name)
                    {
                        tsmi.Visible = false;
                    }
                }
            }

            // An empty result from HasTracks removes the tracks column from the grid entirely.
            if (SOLBEFEN.Global.HasTracks() == "" && gvPlan.Columns.Contains(clWithTracks))
            {
                gvPlan.Columns.Remove(clWithTracks);
            }
        }


        /// <summary>
        /// Keeps UsObjects and DeletedObjects opposite for each code. Example: unticking plan 17
        /// adds 17 to DeletedObjects and removes it from UsObjects; ticking it again reverses both.
        /// Convert.ToBoolean accepts both a bool and the 0/1 values the tick methods write.
        /// </summary>
        private void SelectChanged(object sender, DataColumnChangeEventArgs e)
        {
            if (loaddata || e.Column.ColumnName != "Select")
            {
                return;
            }
            if (!Convert.ToBoolean(e.ProposedValue))
            {
                if (!DeletedObjects.Contains((int)e.Row["Код"]))
                {
                    DeletedObjects.Add((int)e.Row["Код"]);
                }
                if (UsObjects.Contains((int)e.Row["Код"]))
                {
                    UsObjects.Remove((int)e.Row["Код"]);
                }
            }
            else
            {
                if (DeletedObjects.Contains((int)e.Row["Код"]))
                {
                    DeletedObjects.Remove((int)e.Row["Код"]);
                }
                if (!UsObjects.Contains((int)e.Row["Код"]))
                {
                    UsObjects.Add((int)e.Row["Код"]);
                }
            }
        }


        /// <summary>
        /// Unticks every row through the untick-all handler, which tolerates null arguments.
        /// </summary>
        public void Reset(bool multiselect = true)
        {
            this.multiselect = multiselect;
            gvPlan.OptionsSelection.MultiSelect = multiselect;
            tsbUnSelectAll_Click(null, null); // обнуляем выбранные отметки
        }

        public void _CollapseFilter(int state = -1)
        {
            Filter._CollapseFilter(state);
        }

        /// <summary>
        /// Builds the query from the year, "КодГрафика is not null", addQuery and add_filter, each
        /// optional part wrapped in parentheses and joined with AND. Example: year Y and query Q
        /// give "(УчебныйГод = 'Y') AND КодГрафика is not null AND (Q)". Ticks are then restored
        /// from UsObjects minus DeletedObjects.
        /// </summary>
        public void LoadPlans(string add_filter = "")
        {
            loaddata = true;

            // Init runs again on the first load or when the plan base is flagged as changed; that
            // rebuilds ws and keeps the query, ticked list, view option and select mode set by the earlier Init.
            if (ws == null || SOLBEFEN.Global.need_update_plbase)
            {
                if (ws == null) { Init(); } else { Init(multiselect, addQuery, UsObjects, viewoption, year); }
                SOLBEFEN.Global.need_update_plbase = false;
            }

            // Clearing first ensures that rows excluded by the new condition do not remain from an
            // earlier load.
            ws.plds.Планы.Clear();
            ws.loadAllPlans((year != "" ? "(УчебныйГод = '" + year + "') AND " : "") + "КодГрафика is not null" + (addQuery != "" ? " AND (" + addQuery + ")" : "") + (add_filter != "" ? " AND (" + add_filter + ")" : ""), false, false, for_contingent);
            Fill();

            if(UsObjects != null && UsObjects.Count > 0)
            {
                foreach (SOLBEFEN.dsSOLBEFEN.ПланыRow row in ws.plds.Планы)
                {
                    // Runs while loaddata is still true, so SelectChanged does not treat the
                    // restored ticks as user changes.
                    row["Select"] = UsObjects.Contains((int)row["Код"]) && !DeletedObjects.Contains((int)row["Код"]) ? 1 : 0;
                }
            }

            loaddata = false;
        }
        /// <summary>
        /// The filter lives on a fresh DataView, so the table keeps all loaded rows and their ticks
        /// when only filter_string changes.
        /// </summary>
        private void Fill()
        {
            if (ws != null)
            {
                DataView dv = new DataView(ws.plds.Планы);
                dv.RowFilter = filter_string;
                gcPlan.DataSource = null;
                gcPlan.DataSource = dv;
            }
        }

        /// <summary>
        /// Joins clauses with " and ". Example: year Y, forms "1,2" and dist false give
        /// "[УчебныйГод]='Y' and [КодФормыОбучения] IN (1,2) and ISNULL([Дистанционное], 0)=0". The
        /// distance clause is always added; indiv 0 adds nothing, 2 requires 1, and any other
        /// positive value excludes 1.
        /// </summary>
        private void FilterStringChange(FilterParam fparam)
        {
            Cursor c = Cursor;
            Cursor = Cursors.WaitCursor;

            filter_string = "";
            bool need_load = false;


            // An update request refreshes the lookup sources and, below, always forces a reload.
            if (fparam.update)
            {
                SetDataSources();
            }

            if (fparam.update || year != fparam.year)
            {
                year = fparam.year;
                need_load = true;
            }
            if (fparam.year != "")
            {
                filter_string = "[УчебныйГод]='" + fparam.year + "'";
            }
            // The year column is shown only when no year is chosen, and it is then moved to
            // position 1.
            clYear.Visible = (fparam.year == "");
            if (clYear.Visible && clYear.VisibleIndex > 1)
            {
                clYear.VisibleIndex = 1;
            }
            if (fparam.edu_form != "")
            {
                filter_string += ((filter_string == "") ? "" : " and ") + "[КодФормыОбучения] IN (" + fparam.edu_form + ")";
            }
            if (fparam.edu_level != "")
            {
                filter_string += ((filter_string == "") ? "" : " and ") + "[КодУровняОбразования] IN (" + fparam.edu_level + ")";
            }
            if (fparam.indiv > 0)
            {
                filter_string += ((filter_string == "") ? "" : " and ") + "[Индивидуальный]" + (fparam.indiv == 2 ? " = 1" : " <> 1");
            }
            filter_string += ((filter_string == "") ? "" : " and ") + "ISNULL([Дистанционное], 0)=" + (fparam.dist ? "1" : "0");
            if (fparam.podr != "")
            {
                filter_string += ((filter_string == "") ? "" : " and ") + "[КодПодразделения] IN (" + fparam.podr + ")";
            }
            if (fparam.facult != "")
            {
                filter_string += ((filter_string == "") ? "" : " and ") + "[КодФакультета] IN (" + fparam.facult + ")";
            }
            if (fparam.kaf != "")
            {
                filter_string += ((filter_string == "") ? "" : " and ") + "[КодПрофКафедры] IN (" + fparam.kaf + ")";
            }
            if (fparam.status != "")
            {
                filter_string += ((filter_string == "") ? "" : " and ") + "ISNULL([СтатусВНагрузке], 0) IN (" + fparam.status + ")";
            }

            // Built from subqueries on other tables, so this goes to the load query rather than
            // the DataView filter.
            string add_filter = "";
            if (fparam.without_cont_pl != without_cont_pl)
            {
                without_cont_pl = fparam.without_cont_pl;
                need_load = true;
            }
            if (fparam.without_cont_pl)
            {
                add_filter += (add_filter == "" ? "" : " and ") + "not exists(Select * From ПланыКонтингент Where КодПлана = Планы.Код)";
            }

            if (fparam.without_cont_dek != without_cont_dek)
            {
                without_cont_dek = fparam.without_cont_dek;
                need_load = true;
            }
            if (fparam.without_cont_dek)
            {
                add_filter += (add_filter == "" ? "" : " and ") + "not exists(Select Код From Все_Группы Where Курс > 0 AND УчебныйГод = Планы.УчебныйГод " + " AND Учебный_План = Планы.ИмяФайла AND exists(Select Код From Все_Студенты Where Код_Группы = Все_Группы.Код AND Статус = 1))";
            }

            cur_add_filter = add_filter;
            if (need_load)
            {
                // The scroll position is kept only for an update refresh, because LoadPlans
                // rebinds the grid.
                int tr = 0;
                if (fparam.update)
                {
                    tr = gvPlan.TopRowIndex;
                }
                LoadPlans(add_filter);
                if (fparam.update)
                {
                    gvPlan.TopRowIndex = tr;
                }
            }
            else
            {
                // With no reload needed, only the new client-side filter is applied.
                Fill();
            }
            Cursor = c;
        }

        /// <summary>
        /// Each status image is added before its combo item, so imgs.Images.Count - 1 is the index
        /// of that item's image. The code lookup and the name lookup get separate DataViews over
        /// ООП. The profile lookup lists only ООП rows that have a parent. This needs ws to exist,
        /// so it runs after Init builds it.
        /// </summary>
        private void SetDataSources()
        {
            DevExpress.Utils.ImageCollection imgs = new DevExpress.Utils.ImageCollection();
            RepositoryItemImageComboBox riStatus = new RepositoryItemImageComboBox();
            riStatus.SmallImages = imgs;

            foreach (DataRow dr in Global.PlanStatusDT.Rows)
            {
                imgs.AddImage(dr["Image"] as Image);
                riStatus.Items.Add(new DevExpress.XtraEditors.Controls.ImageComboBoxItem(dr["Значение"].ToString(), dr["Код"], imgs.Images.Count - 1));
            }

            clPlStatus.ColumnEdit = riStatus;

            DataView dv = new DataView(ws.plds.ООП);
            CodeOOPItemEdit.DataSource = dv;
            CodeOOPItemEdit.DisplayMember = "Шифр";
            CodeOOPItemEdit.ValueMember = "Код";
            dv = new DataView(ws.plds.ООП);
            OOPItemEdit.DataSource = dv;
            OOPItemEdit.DisplayMember = "Название";
            OOPItemEdit.ValueMember = "Код";

            clOST.ColumnEdit = Global.LookUpEditGOS();

            dv = new DataView(ws.plds.ООП, "КодРодительскогоООП is not null", "", DataViewRowState.CurrentRows);
            clProfile.ColumnEdit = Global.GetBaseLookUp(dv, "Код", "Название");
            clFaculty.ColumnEdit = Global.GetBaseLookUp(ws.plds.Факультеты, "Код", "Факультет");
            clKafedra.ColumnEdit = Global.GetBaseLookUp(ws.plds.Кафедры, "Код", "Название");
            clEduForm.ColumnEdit = Global.GetBaseLookUp(ws.plds.ФормаОбучения, "Код", "ФормаОбучения");
        }

        #region ПУБЛИЧНЫЕ СВОЙСТВА
        public int ActionCode { get; private set; } // 1 - далее, -1 - отмена, значение для пошагового выбора авторов

        /// <summary>
        /// В зависимости от установленного типа выбора (множественный или нет) 
        /// возвращает выбранный(ые) план(ы)
        /// </summary>
        public DataRow[] GetPlans()
        {
            // Commits an in-progress checkbox edit so the Select values read below are current.
            gvPlan.CloseEditor();
            gvPlan.UpdateCurrentRow();

            // In preselected mode, these codes are loaded and returned; an empty list becomes the
            // condition Код = 0 instead of an empty IN list.
            if (UsObjects != null)
            {
                string query = string.Join(", ", Array.ConvertAll(UsObjects.ToArray(), Convert.ToString));
                ws.loadAllPlans(query == "" ? "Код = 0" : "Код IN (" + query + ")", false, false);
                return ws.plds.Планы.Select(query == "" ? "Код = 0" : "Код IN (" + query + ")");
            }

            DataRow[] plans = new DataRow[0];
            bool sel_plans = false;
            DataRow row = null;

            if (ws != null && ws.plds.Планы.Columns["Select"] != null)
            {
                sel_plans = ws.plds.Планы.Select("Select = 1").Length > 0;
            }

            if (sel_plans && gvPlan.DataRowCount > 0) // сначала получаем отмеченные флажками планы, при их наличии
            {
                // Walks only rows that pass the grid filter, so ticked rows hidden by the filter
                // are not returned. A null Select is written back as 0.
                for (int c = 0; c < gvPlan.DataRowCount; c++)
                {
                    row = gvPlan.GetDataRow(c);
                    if (row == null)
                    {
                        continue;
                    }
                    if (row.IsNull("Select"))
                    {
                        row["Select"] = 0;
                    }
                    if ((bool)row["Select"])
                    {
                        Array.Resize(ref plans, plans.Length + 1);
                        plans[plans.Length - 1] = row;
                    }
                }
            }

            // Fallbacks when nothing is ticked. Example: two highlighted rows return those two;
            // with none highlighted, the focused row is returned; with no focus, a single row in
            // the grid is returned.
            if (viewoption >= 0)
            {
                if (plans.Length == 0 && gvPlan.SelectedRowsCount != 0) // иначе получаем выделенные курсором планы, при их наличии
                {
                    for (int c = 0; c < gvPlan.SelectedRowsCount; c++)
                    {
                        // Negative handles, such as group rows, have no data row and are skipped.
                        if (gvPlan.GetSelectedRows()[c] >= 0)
                        {
                            row = gvPlan.GetDataRow(gvPlan.GetSelectedRows()[c]);
                            Array.Resize(ref plans, plans.Length + 1);
                            plans[plans.Length - 1] = row;
                        }
                    }
                }

                if (plans.Length == 0 && gvPlan.FocusedRowHandle >= 0)
                {
                    plans = new DataRow[1];
                    plans[0] = gvPlan.GetDataRow(gvPlan.FocusedRowHandle);
                }
                if (plans.Length == 0 && gvPlan.RowCount == 1)
                {
                    plans = new DataRow[1];
                    plans[0] = gvPlan.GetDataRow(0);
                }
            }
            // Returns null rather than an empty array, which is why ChangeStatus checks for null.
            if (plans.Length == 0)
            {
                return null;
            }

            return plans;
        }

        /// <summary>
        /// Возвращает только фокусированую строку
        /// </summary>
        /// <returns></returns>
        public DataRow GetFocusedDataRow()
        {
            // Ignores ticks and selection and returns only the row under focus.
            return gvPlan.GetFocusedDataRow();
        }
        #endregion

        #region МЕТОДЫ ОБРАБОТКИ ЭЛЕМЕНТОВ УПРАВЛЕНИЯ

        private void tsbSelectAll_Click(object sender, EventArgs e)
        {
            if (ws.plds.Планы.Columns["Select"] == null)
            {
                return;
            }
            if (gvPlan.DataRowCount == 0)
            {
                return;
            }
            // Ticks only rows that pass the grid filter, with re-sorting held until all values are
            // set.
            gvPlan.BeginSort();
            for (int c = 0; c < gvPlan.DataRowCount; c++)
            {
                gvPlan.GetDataRow(c)["Select"] = 1;
            }
            gvPlan.EndSort();
        }

        private void tsbUnSelectAll_Click(object sender, EventArgs e)
        {
            if (ws.plds.Планы.Columns["Select"] == null)
            {
                return;
            }
            // Unlike select-all, this clears the ticks on every row in the table, including rows
            // hidden by the filter.
            foreach (SOLBEFEN.dsSOLBEFEN.ПланыRow row in ws.plds.Планы)
            {
                row["Select"] = 0;
            }
        }

        private void tsbSelectSel_Click(object sender, EventArgs e)
        {
            SetInSelected(1);
        }

        private void tsbUnSelectSel_Click(object sender, EventArgs e)
        {
            SetInSelected(0);
        }

        /// <summary>
        /// Applies sel to the Select column of each highlighted row; negative handles and null rows
        /// are skipped.
        /// </summary>
        private void SetInSelected(int sel)
        {
            if (ws.plds.Планы.Columns["Select"] == null)
            {
                return;
            }
            if (gvPlan.SelectedRowsCount == 0)
            {
                return;
            }
            for (int c = 0; c < gvPlan.SelectedRowsCount; c++)
            {
                if (gvPlan.GetSelectedRows()[c] >= 0)
                {
                    DataRow row = gvPlan.GetDataRow(gvPlan.GetSelectedRows()[c]);
                    if (row != null)
                    {
                        row["Select"] = sel;
                    }
                }
            }
        }

        /// <summary>
        /// In single-select mode, changing a checkbox unticks every other row, compared by Код as a
        /// string, so at most one row stays ticked.
        /// </summary>
        private void gvPlan_CellValueChanging(object sender, DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs e)
        {
            if (multiselect) { return; }

            if (e.RowHandle < 0) { return; }

            if (e.Column.Name == "cSelect")
            {
                // сбрасываем чекбоксы у всех других планов
                foreach (SOLBEFEN.dsSOLBEFEN.ПланыRow row in ws.plds.Планы)
                {
                    if (row["Код"].ToString() != gvPlan.GetDataRow(e.RowHandle)["Код"].ToString()) { row["Select"] = 0; }
                }
            }
        }

        /// <summary>
        /// Checks the plans role, takes rows from GetPlans, and asks for confirmation with the
        /// count and the status name. A non-empty SpecCheckCode makes each plan be checked through
        /// its own workspace, with result rows merged into dt_res, which then includes a plan
        /// column. Otherwise each non-empty message string becomes a row. The log form opens only
        /// when there are messages.
        /// </summary>
        private void ChangeStatus(object value)
        {
            string res_str = "";
            if (!SOLBEFEN.Global.HasPlansRole())
            {
                DevExpress.XtraEditors.XtraMessageBox.Show("Вы не обладаете необходимыми правами для совершения операции. По вопросам выделения необходимых прав обращайтесь к администратору системы.", "Отказ", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation);
                return;
            }
            DataRow[] plans = GetPlans();
            if (plans == null)
            {
                return;
            }
            if (plans.Length == 0)
            {
                DevExpress.XtraEditors.XtraMessageBox.Show("Выберите планы, у которых хотите сменить статус", "Отмена операции", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation);
                return;
            }
            if (DevExpress.XtraEditors.XtraMessageBox.Show("Вы действительно хотите сменить статус у выбранных планов (" + plans.Length.ToString() + " шт.) на " + SOLBEFEN.Global.GetPlanStatusName((int)SOLBEFEN.Global.GetValueIsDBNull(value)) + "?",
                "Подтвердите операцию", System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) == DialogResult.Yes)
            {
                Cursor tmpc = Cursor;
                Cursor = Cursors.WaitCursor;

                SOLBEFEN.dsSOLBEFEN.ПланыRow row = null;
                tsProgress.Visible = true;
                int cnt = 0;
                bool is_adm = SOLBEFEN.Global.ContainsRole("Администратор-Планы");
                string spec_check = SOLBEFEN.Global.SpecCheckCode();

                DataTable dt_res = new DataTable();
                if (spec_check != "")
                {
                    dt_res.Columns.Add("План", typeof(string));
                }
                dt_res.Columns.Add("Подробности", typeof(string));

                foreach (DataRow drow in plans)
                {
                    // The percentage is computed after incrementing. Example: 4 plans give 25, 50,
                    // 75 and 100.
                    UdtProgress(((++cnt) * 100) / plans.Length);
                    row = drow as SOLBEFEN.dsSOLBEFEN.ПланыRow;
                    if (spec_check != "")
                    {
                        DataTable dt = SOLBEFEN.Global.ChangeStatus(new clsWorkSpace(row.Код), spec_check, value, is_adm);

                        foreach (DataRow dr in dt.Rows)
                        {
                            SOLBEFEN.Global.ImportRow(dr, dt_res, null, false);
                        }
                    }
                    else
                    {
                        res_str = SOLBEFEN.Global.ChangeStatus(row, value, is_adm, true);

                        if (res_str != "")
                        {
                            dt_res.Rows.Add(new object[] { res_str });
                        }
                    }
                }
                tsProgress.Visible = false;

                Cursor = tmpc;

                if (dt_res.Rows.Count > 0)
                {
                    frmLog fl = new frmLog(dt_res, "Результаты проверки заполненности планов");
                    fl.ShowDialog();
                }
            }
        }

        #endregion

        /// <summary>
        /// Each later showing reloads with the last query-side condition, so changes made elsewhere
        /// appear.
        /// </summary>
        private void ucPlans_VisibleChanged(object sender, EventArgs e)
        {
            views++;
            if (this.Visible && views > 1)
            {
                LoadPlans(cur_add_filter);
            }
        }
    }
}
