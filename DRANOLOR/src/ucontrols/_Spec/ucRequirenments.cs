/*
 * Loads organisation requirements from SQL Server into a fresh dsSOLBEFEN dataset, together with
 * their functions, skills, organisations, links to educational programmes (ООП) and the programmes
 * themselves, and shows them in three grids and a tree list. Focusing a requirement row filters
 * the function and skill grids by RequirenmentId and rebuilds the tree from that requirement's
 * link rows. All edits stay in the DataTables until Save writes them in one transaction: deletions
 * first, children before parents, then other changes, parents before children. FillData must run
 * before the handlers are used, because every table property is null until then.
 */
using System;
using System.Linq;
using System.Windows.Forms;
using SOLBEFEN.Plan;
using System.ComponentModel;
using DevExpress.XtraTreeList.Nodes;
using System.Data;
using System.Data.SqlClient;
using DevExpress.XtraEditors;
using DevExpress.XtraBars;
using DevExpress.XtraGrid.Views.Base;
using DevExpress.XtraGrid.Views.Grid;
using DevExpress.XtraGrid.Columns;
using SOLBEFEN;
using DRANOLOR.forms._Spec;
using DRANOLOR.forms.Spec;


namespace DRANOLOR.ucontrols._Spec
{
    public partial class ucRequirenments : UserControl
    {
        /// <summary>
        /// Only builds the designer layout; the data tables stay null until FillData is called.
        /// </summary>
        public ucRequirenments()
        {
            InitializeComponent();
        }

        #region OperatableProp

        //Таблица со всеми ООП
        internal dsSOLBEFEN.ООПDataTable dt_oop { get; private set; }
        //Таблица со всеми требованиями
        internal dsSOLBEFEN.plOrgRequirenmentsDataTable dt_require { get; private set; }
        //Таблица со функциями
        internal dsSOLBEFEN.plOrgRequirenmentsFuncsDataTable dt_funcs { get; private set; }
        //Таблица со знаниями, умениями и навыками
        internal dsSOLBEFEN.plOrgRequirenmentsSkillsDataTable dt_skills { get; private set; }
        //Таблица с предприятиями
        internal dsSOLBEFEN.plOrganisationDataTable dt_org { get; private set; }
        //Таблица ссылок с требованиями на ООП
        internal dsSOLBEFEN.plOrgRequirenmentOOPDataTable dt_reqOOP { get; private set; }


        //Выбранное требования
        dsSOLBEFEN.plOrgRequirenmentsRow SelectedRequirenment
        {
            get
            {
                // Returns null when the focused handle is not a data row, for example a group row
                // (the grid groups by the organisation column) or when nothing is focused; callers
                // check for null before using Id.
                return gvRequirenments.GetDataRow(gvRequirenments.FocusedRowHandle) as dsSOLBEFEN.plOrgRequirenmentsRow;
            }
        }
        #endregion

        #region DataFillMethods
        /// <summary>
        /// Метод заполнения всех таблиц данными из бд
        /// </summary>
        public void FillData(string query = "")
        {
            // Each call creates a new dataset, so the six table properties are replaced by fresh
            // tables and any uncommitted changes in the previous ones are dropped.
            dsSOLBEFEN ds = new dsSOLBEFEN();
            dt_org = ds.plOrganisation;
            dt_require = ds.plOrgRequirenments;
            dt_funcs = ds.plOrgRequirenmentsFuncs;
            dt_skills = ds.plOrgRequirenmentsSkills;
            dt_reqOOP = ds.plOrgRequirenmentOOP;
            dt_oop = ds.ООП;

            // Turned off before any Fill so that loading related tables separately, and loading
            // only a filtered subset of requirements, does not raise dataset constraint errors.
            ds.EnforceConstraints = false;

            //Заполнение списка предприятий
            SqlDataAdapter da_oop = new SqlDataAdapter(Global.GetSelectCommand(dt_org), Global.cnn);
            // Organisations are always loaded in full, whatever filter is passed in query.
            da_oop.Fill(dt_org);


            //Заполнение списка требований
            gcRequirenments.DataSource = null;
            // The grid was detached just above so it does not react while rows arrive. " WHERE "
            // is added only for a non-empty query, e.g. query "OrgId = 5" gives the base select
            // plus " WHERE OrgId = 5", while "" loads every requirement.
            SqlDataAdapter da_require = new SqlDataAdapter(Global.GetSelectCommand(dt_require) + (query != "" ? " WHERE " : "") + query, Global.cnn);
            da_require.Fill(dt_require);
            //Заполнение функций и навыков для отображения в гридах
            SqlDataAdapter da_fun = new SqlDataAdapter(Global.GetSelectCommand(dt_funcs) + " WHERE RequirenmentId IN (Select Id From plOrgRequirenments " + (query != "" ? " WHERE " : "") + query +")", Global.cnn);
            // Functions, skills (next fill) and programme links (the fill after) use the same
            // query inside a subquery on plOrgRequirenments, so the child tables hold only rows of
            // the requirements just loaded.
            da_fun.Fill(dt_funcs);
            SqlDataAdapter da_skill = new SqlDataAdapter(Global.GetSelectCommand(dt_skills) + " WHERE RequirenmentId IN (Select Id From plOrgRequirenments " + (query != "" ? " WHERE " : "") + query + ")", Global.cnn);
            da_skill.Fill(dt_skills);
            SqlDataAdapter da_ref = new SqlDataAdapter(Global.GetSelectCommand(dt_reqOOP) + " WHERE RequirenmentId IN (Select Id From plOrgRequirenments " + (query != "" ? " WHERE " : "") + query + ")", Global.cnn);
            da_ref.Fill(dt_reqOOP);
            

            //Установка LookUpEdit для отображения записей таблицы dt_org в глобальном хранилище
            clOrg.ColumnEdit = Global.GetBaseLookUp(dt_org, "Id", "Name");

            //Добавление колонок с типом ГОСа и полным наименованием ООП
            dt_oop.Columns.Add("Type", typeof(string), "IIF(ТипГОСа = 3, 'ФГОС-3', IIF(ТипГОСа = 3.5, 'ФГОС-3+', IIF(ТипГОСа = 3.75 AND Квалификация = " + ((int)Квалификация.Бакалавр).ToString() + ", 'ФГТ', IIF(ТипГОСа = 3.75, 'ФГОС-3++', IIF(ТипГОСа = 4, 'ФГОС-4', IIF(ТипГОСа = 4.5, 'ФГОС-5', ''))))))");
            // Expression columns are added before the Fill so they exist when rows arrive; adding
            // them on every call causes no clash because the dataset is new. The Type column above
            // maps ТипГОСа 3, 3.5, 4 and 4.5 to fixed labels, 3.75 to 'ФГТ' for bachelor
            // qualification and 'ФГОС-3++' otherwise, and any other value to ''. LongName joins
            // code and title, e.g. "A" and "B" give "A B".
            dt_oop.Columns.Add("LongName", typeof(string), "Шифр + ' ' + Название");
            
            // Loads only programmes without a parent, plus the 3.75 bachelor entries, sorted by
            // code.
            SqlDataAdapter da_oop2 = new SqlDataAdapter(Global.GetSelectCommand(dt_oop) + " WHERE КодРодительскогоООП is null OR (ТипГОСа = 3.75 AND Квалификация = " + ((int)Квалификация.Бакалавр).ToString() +") Order by Шифр ASC", Global.cnn);
            da_oop2.Fill(dt_oop);


            // Builds the summary text columns on requirement rows before the grid is bound,
            // touching only rows where that text is still empty.
            UpdateFuncsAndSkillsIfNeed();

            gcRequirenments.DataSource = dt_require;
            gcFunctions.DataSource = dt_funcs;
            // "Id = 0" keeps both child grids empty until a requirement gets focus;
            // FocusedRowChanged then replaces the filter.
            gvFunctions.ActiveFilterString = "Id = 0";
            gcSkills.DataSource = dt_skills;
            gvSkills.ActiveFilterString = "Id = 0";
        }
        #endregion

        #region OrganisationEditor

        /// <summary>
        /// Открытие редактора предприятий
        /// </summary>
        private void bbiOrgEditor_ItemClick(object sender, ItemClickEventArgs e)
        {
            // The dialog receives the shared organisation table; after it closes the grid is
            // refreshed so the organisation lookup column is redrawn from that table.
            dlgOrgEditor f = new dlgOrgEditor(dt_org);
            f.ShowDialog();
            gvRequirenments.RefreshData();
        }
        #endregion

        #region GridControlFilling

        /// <summary>
        /// Изменение выбора заполняемого требования
        /// </summary>
        private void gvRequirenments_FocusedRowChanged(object sender, FocusedRowChangedEventArgs e)
        {
            // Null when the new focus is a group row or there is no row; then both child grids are
            // emptied with the "Id = 0" filter and the tree is cleared.
            var dr = gvRequirenments.GetDataRow(e.FocusedRowHandle) as dsSOLBEFEN.plOrgRequirenmentsRow;
            if (dr == null)
            {

                gvFunctions.ActiveFilterString = "Id = 0";
                gvFunctions.RefreshData();
                gvSkills.ActiveFilterString = "Id = 0";
                gvSkills.RefreshData();
                tList.ClearNodes();

                return;
            }
            // For a requirement with Id 12 the filters become "RequirenmentId = 12", showing only
            // its functions and skills.
            gvFunctions.ActiveFilterString = "RequirenmentId = " + dr.Id.ToString();
            gvFunctions.RefreshData();
            gvSkills.ActiveFilterString = "RequirenmentId = " + dr.Id.ToString();
            gvSkills.RefreshData();

            // FillOOPTree reads SelectedRequirenment, which by this point already reflects the
            // newly focused row.
            FillOOPTree();
        }
        #endregion

        #region Buttons Click
        /// <summary>
        /// Добавление требования
        /// </summary>
        private void bbiAdd_ItemClick(object sender, ItemClickEventArgs e)
        {
            // A null row tells the dialog to create a new requirement; it also gets this control.
            dlgRequirenmentEditor f = new dlgRequirenmentEditor(this, null);
            f.ShowDialog();
        }

        private void bbiEdit_ItemClick(object sender, ItemClickEventArgs e)
        {
            Edit();
        }
        private void gvRequirenments_DoubleClick(object sender, EventArgs e)
        {
            Edit();
        }

        /// <summary>
        /// Редактирование выбранного требоавния
        /// </summary>
        private void Edit()
        {
            // Same lookup as SelectedRequirenment; group rows and an empty grid give null and only
            // a warning.
            dsSOLBEFEN.plOrgRequirenmentsRow dr = gvRequirenments.GetDataRow(gvRequirenments.FocusedRowHandle) as dsSOLBEFEN.plOrgRequirenmentsRow;
            if (dr == null)
            {
                XtraMessageBox.Show("Выберите запись, которую хотите отредактировать!", "", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }

            dlgRequirenmentEditor f = new dlgRequirenmentEditor(this, dr);
            f.ShowDialog();
            // Redraws the grid so values changed in the dialog appear at once.
            gvRequirenments.RefreshData();

        }


        /// <summary>
        /// Удаление требований
        /// </summary>
        private void bbiDelete_ItemClick(object sender, ItemClickEventArgs e)
        {
            DeleteRequirenment(true);
        }
        private void DeleteRequirenment(bool show_mess)
        {
            // show_mess is false on the Delete-key path, so an empty selection is then ignored
            // silently.
            if (gvRequirenments.SelectedRowsCount == 0)
            {
                if (show_mess)
                    XtraMessageBox.Show("Выберите запись(и), которую(ые) хотите удалить!", "", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }
            bool is_used = false;
            // Asks the database, requirement by requirement, whether any plan row refers to it,
            // stopping at the first hit. The result only adds a warning to the question; it never
            // blocks the deletion.
            foreach (var it in gvRequirenments.GetSelectedRows())
            {
                var dr = gvRequirenments.GetDataRow(it) as dsSOLBEFEN.plOrgRequirenmentsRow;
                if (dr == null)
                    continue;
                if (Global.GetValueIsDBNull(Global.ExecuteScalar("SELECT Count(Id) FROM plOrgRequirenmentsPlans WHERE RequirenmentId = " + dr.Id.ToString())) > 0)
                {
                    is_used = true;
                    break;
                }
            }
            // Confirming only marks rows as deleted in dt_require; the database changes when Save
            // runs.
            if (XtraMessageBox.Show("Вы действительно хотите удалить выбранные записи?" + (is_used ? "\r\nВНИМАНИЕ! Одна или несколько из выбранных записей использованы в учебных планах, в случае удаления записей ссылки на них будут тоже удалены!" : ""), "Подтвердите операцию", MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.Yes)
            {
                gvRequirenments.DeleteSelectedRows();
            }
        }

        //удаление при нажатии на delete
        private void gcRequirenments_KeyDown(object sender, KeyEventArgs e)
        {
            // Delete-key path: same as the button but without the warning for an empty selection.
            if (e.KeyCode == Keys.Delete)
                DeleteRequirenment(false);
        }

        //Удаление skill
        private void gvSkills_KeyDown(object sender, KeyEventArgs e)
        {
            // The unbraced else belongs to the inner if: Delete with no selection does nothing,
            // otherwise the user is asked before anything is removed.
            if (e.KeyCode == Keys.Delete)
                if (gvSkills.SelectedRowsCount == 0)
                    return;
                else if (XtraMessageBox.Show("Вы действительно хотите удалить выбранные записи?", "Подтвердите операцию", MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.Yes)
                {
                    gvSkills.DeleteSelectedRows();
                    // After removal the focused requirement's summary skills text is rebuilt from
                    // the remaining rows; with no focused requirement this step is skipped.
                    var selected = SelectedRequirenment;
                    if (selected == null)
                        return;
                    classes.ExtentionClass.FillReqSkills(selected);
                }
        }

        //Удаление function
        private void gvFunctions_KeyDown(object sender, KeyEventArgs e)
        {
            // Same flow as the skills grid, for functions.
            if (e.KeyCode == Keys.Delete)
                if (gvFunctions.SelectedRowsCount == 0)
                    return;
                else if (XtraMessageBox.Show("Вы действительно хотите удалить выбранные записи?", "Подтвердите операцию", MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.Yes)
                {
                    gvFunctions.DeleteSelectedRows();
                    var selected = SelectedRequirenment;
                    if (selected == null)
                        return;
                    // Rebuilds the requirement's summary functions text after the removal.
                    classes.ExtentionClass.FillReqFunctions(selected);
                    
                }
        }
        #endregion

        #region Save
        private void bbiSave_ItemClick(object sender, ItemClickEventArgs e)
        {
            // No confirmation: saves straight away when there are changes.
            Save(false);
        }

        /// <summary>
        /// Сохранение всех изменений в БД
        /// </summary>
        /// <param name="ask_user">Спрашивать ли подтверждения у пользователя</param>
        public void Save(bool ask_user, string message = "")
        {
            // With no pending changes in any of the five tables nothing happens, not even a
            // message. dt_oop is not part of this check and is never written here.
            if (dt_require.GetChanges() == null && dt_funcs.GetChanges() == null && dt_skills.GetChanges() == null && dt_org.GetChanges() == null && dt_reqOOP.GetChanges() == null)
                return;
            if (message == "")
                message = "В списке требований есть незафиксированные изменения! Сохранить их перед выходом? Иначе несохраненные данные будут потеряны!";
            // Declining throws away every pending change in all five tables, not just the ones
            // shown.
            if (ask_user && DevExpress.XtraEditors.XtraMessageBox.Show(message, "Внимание!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) != DialogResult.Yes)
            {
                RejectChanges();
                return;
            }
            string msg = "";
            // BeginTransaction needs Global.cnn to be open; all ten Save calls below share this
            // transaction.
            var tran = Global.cnn.BeginTransaction();
            try
            {   //Сначала удаляем строки, удаленные из таблиц, затем сохраняем остальные изменения
                // The deletion pass goes from child tables (functions, skills, programme links) to
                // requirements and then organisations, so child rows go before the parent rows
                // they point to.
                Global.Save(dt_funcs, ref msg, true, Global.cnn, tran);
                Global.Save(dt_skills, ref msg, true, Global.cnn, tran);
                Global.Save(dt_reqOOP, ref msg, true, Global.cnn, tran);
                Global.Save(dt_require, ref msg, true, Global.cnn, tran);
                Global.Save(dt_org, ref msg, true, Global.cnn, tran);

                // The second pass runs in reverse, parents first, so new or changed child rows can
                // refer to parent rows that are already written.
                Global.Save(dt_org, ref msg, false, Global.cnn, tran);
                Global.Save(dt_require, ref msg, false, Global.cnn, tran);
                Global.Save(dt_reqOOP, ref msg, false, Global.cnn, tran);
                Global.Save(dt_funcs, ref msg, false, Global.cnn, tran);
                Global.Save(dt_skills, ref msg, false, Global.cnn, tran);

                // Commit comes only after all ten passes succeed; any exception skips it and goes
                // to the catch.
                tran.Commit();
                XtraMessageBox.Show("Информация успешно сохранена", "Результат выполнения", MessageBoxButtons.OK, MessageBoxIcon.Information);
            }
            catch (Exception ex)
            {
                // On any failure the transaction is rolled back and all in-memory edits are
                // rejected, so the grids go back to their last accepted state.
                DevExpress.XtraEditors.XtraMessageBox.Show("Произошла ошибка при сохранении:\r\n" + ex.Message + "\r\nБудет произведен откат всех изменений!", "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error);
                tran.Rollback();
                RejectChanges();
            }

        }

        private void RejectChanges()
        {
            // RejectChanges restores modified and deleted rows and drops added ones in each of the
            // five tables.
            dt_skills.RejectChanges();
            dt_funcs.RejectChanges();
            dt_reqOOP.RejectChanges();
            dt_require.RejectChanges();
            dt_org.RejectChanges();
        }
        #endregion

        private void ucRequirenments_VisibleChanged(object sender, EventArgs e)
        {
            // Skips the check when FillData has not run yet and the tables are still null.
            if (dt_require == null || dt_org == null || dt_skills == null || dt_funcs == null)
                return;
            if (!Visible)
            {
                // Hiding the control asks the user whether to save; a No answer discards the
                // changes.
                Save(true);
            }
        }

        #region Edit_Row_of_Grid

        /// <summary>
        /// Привязка добавляемых знаний, умений и навыков к требованию
        /// </summary>
        private void gvSkills_InitNewRow(object sender, InitNewRowEventArgs e)
        {
            ((gvSkills.GetRow(e.RowHandle) as DataRowView)?.Row as dsSOLBEFEN.plOrgRequirenmentsSkillsRow).RequirenmentId = SelectedRequirenment.Id;
        }

        private void gvSkills_ValidateRow(object sender, ValidateRowEventArgs e)
        {
            // A new row can only be committed when a requirement is focused, because it takes its
            // RequirenmentId from it.
            bool NewRow = gvSkills.IsNewItemRow(e.RowHandle);
            if (NewRow && SelectedRequirenment == null)
            {
                e.ErrorText = "Не выбрано требование, для которого нужно добавить текущие данные!";
                e.Valid = false;
                return;
            }
            dsSOLBEFEN.plOrgRequirenmentsSkillsRow row = (gvSkills.GetRow(e.RowHandle) as DataRowView)?.Row as dsSOLBEFEN.plOrgRequirenmentsSkillsRow;
            // Names that are null, empty or only spaces are rejected.
            if (row.IsNameNull() || row.Name.Trim() == "")
            {
                e.ErrorText = "Наименование не может быть пустым!";
                e.Valid = false;
                return;
            }
            // Looks for the same name under the same requirement among current, not deleted, rows.
            // Quotes are doubled for the filter syntax, e.g. O'Neil becomes 'O''Neil'. An existing
            // row leaves out its own Id, so saving it with an unchanged name still passes.
            if (dt_skills.Select("RequirenmentId = " + SelectedRequirenment.Id.ToString() + " AND Name = '" + row.Name.Replace("'", "''") + "'" + (NewRow ? "" : " AND Id <> " + row.Id.ToString())).Length > 0)
            {
                e.ErrorText = "Такая запись уже есть в списке!";
                e.Valid = false;
            }
        }
        /// <summary>
        /// Проверка значений полей должностных функций
        /// </summary>
        private void gvFunctions_ValidateRow(object sender, ValidateRowEventArgs e)
        {
            // Same three checks as for skills: a focused requirement, a non-blank name and a name
            // unique within the requirement.
            bool NewRow = gvFunctions.IsNewItemRow(e.RowHandle);
            if (NewRow && SelectedRequirenment == null)
            {
                e.ErrorText = "Не выбрано требование, для которого нужно добавить текущие данные!";
                e.Valid = false;
                return;
            }
            dsSOLBEFEN.plOrgRequirenmentsFuncsRow row = (gvFunctions.GetRow(e.RowHandle) as DataRowView)?.Row as dsSOLBEFEN.plOrgRequirenmentsFuncsRow;
            if (row.IsNameNull() || row.Name.Trim() == "")
            {
                e.ErrorText = "Наименование не может быть пустым!";
                e.Valid = false;
                return;
            }
            if (dt_funcs.Select("RequirenmentId = " + SelectedRequirenment.Id.ToString() + " AND Name = '" + row.Name.Replace("'", "''") + "'" + (NewRow ? "" : " AND Id <> " + row.Id.ToString())).Length > 0)
            {
                e.ErrorText = "Такая запись уже есть в списке!";
                e.Valid = false;
            }
        }

        private void gvSkills_ShowingEditor(object sender, System.ComponentModel.CancelEventArgs e)
        {
            // Without a focused requirement no cell editor opens, so no row can be typed into.
            if (SelectedRequirenment == null)
                e.Cancel = true;
        }


        //Запрет редактирования функций без выбранного требования
        private void gvFunctions_ShowingEditor(object sender, System.ComponentModel.CancelEventArgs e)
        {
            // Same rule for the functions grid.
            if (SelectedRequirenment == null)
                e.Cancel = true;
        }

        //Привязка добавляемого Function к требованию
        private void gvFunctions_InitNewRow(object sender, InitNewRowEventArgs e)
        {
            ((gvFunctions.GetRow(e.RowHandle) as DataRowView)?.Row as dsSOLBEFEN.plOrgRequirenmentsFuncsRow).RequirenmentId = SelectedRequirenment.Id;
        }
        #endregion

        #region OOPtoReq
        /// <summary>
        /// Добавление ссылки на ООП для выбранного требования
        /// </summary>
        private void bbiAddOOP_ItemClick(object sender, ItemClickEventArgs e)
        {
            var selReq = SelectedRequirenment;
            if (selReq == null)
            {
                DevExpress.XtraEditors.XtraMessageBox.Show("Выберите требование!", "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }
            // The current link set is passed to the dialog so those programmes show as already
            // chosen.
            int[] oopIds = dt_reqOOP.Where(it => it.RowState != DataRowState.Deleted && it.RequirenmentId == selReq.Id).Select(it => it.OOPId).Distinct().ToArray();
            var dlg = new dlgSelectOOP(dt_oop, oopIds, true);
            if (dlg.ShowDialog() == DialogResult.OK)
            {
                //Удаляем то что снято
                dt_reqOOP.Where(it => it.RowState != DataRowState.Deleted && it.RequirenmentId == selReq.Id && !dlg.GetSelectedOOP.Contains(it.OOPId)).ToList().ForEach(it => it.Delete());
                // Recomputed after the deletions so only programmes still lacking a link get a new
                // row; in the example 5 is kept and only 7 is added.
                oopIds = dt_reqOOP.Where(it => it.RowState != DataRowState.Deleted && it.RequirenmentId == selReq.Id).Select(it => it.OOPId).Distinct().ToArray();
                //Добавляем новое
                dlg.GetSelectedOOP.Where(it => !oopIds.Contains(it)).ToList().ForEach(it =>
                {
                    var r = dt_reqOOP.NewplOrgRequirenmentOOPRow();
                    r.RequirenmentId = selReq.Id;
                    r.OOPId = it;
                    dt_reqOOP.AddplOrgRequirenmentOOPRow(r);
                });
                // Rebuilds the tree so it matches the new link rows.
                FillOOPTree();
            }
        }


        /// <summary>
        /// Удаление ссылки на ООП для выбранного требования
        /// </summary>
        private void bbiDelOOP_ItemClick(object sender, ItemClickEventArgs e)
        {
            // Does nothing without a focused requirement or when the user does not confirm.
            var selReq = SelectedRequirenment;
            if (selReq == null || XtraMessageBox.Show("Вы действительно хотите удалить выбранные записи?", "Подтвердите операцию", MessageBoxButtons.YesNo, MessageBoxIcon.Question) != DialogResult.Yes)
                return;
            tList.GetAllCheckedNodes().ForEach(tn =>
            {
                // Tag holds the ООП row set in FillTargets; every link between the requirement and
                // that programme is marked deleted and its node removed.
                int id = (tn.Tag as dsSOLBEFEN.ООПRow).Код;
                dt_reqOOP.Where(it => it.RowState != DataRowState.Deleted && it.RequirenmentId == selReq.Id && it.OOPId == id).ToList().ForEach(it => it.Delete());
                tList.DeleteNode(tn);
            });
        }

        /// <summary>
        /// Заполнение списка ссылаемых ООП для текщего выбранного требования
        /// </summary>
        public void FillOOPTree()
        {
            tList.BeginUpdate();
            tList.ClearNodes();
            // Columns follow the designer order: 3 is the standard type, 4 the qualification level
            // and 5 the source. The lookup editors are set again on every rebuild.
            tList.Columns[4].ColumnEdit = Global.LookUpEditKval();
            tList.Columns[3].ColumnEdit = Global.LookUpEditGOS();
            tList.Columns[5].ColumnEdit = Global.GetBaseLookUp(SOLBEFEN.Plan.clsOOP.GetSourceTbl(0, 0f), "Код", "Значение");
            // Unbound load brackets the AppendNode calls in FillTargets.
            tList.BeginUnboundLoad();

            FillTargets();

            // Column 0 is the boolean "used" column, so a descending sort lists used programmes
            // first.
            tList.Columns[0].SortOrder = System.Windows.Forms.SortOrder.Descending;
            tList.EndUnboundLoad();
            tList.EndUpdate();
        }

        /// <summary>
        /// Прикрепление ссылок ООП к данному выбранному требованию
        /// </summary>
        private void FillTargets()
        {
            // With no focused requirement the tree stays empty, since it was cleared just before.
            if (SelectedRequirenment == null)
                return;
            //Коды ООП, связанных с выбранным требованием
            int[] id_oop = dt_reqOOP.Where(it => it.RowState != DataRowState.Deleted && it.RequirenmentId == SelectedRequirenment.Id).Select(it => it.OOPId).Distinct().ToArray();

            // Returning here also avoids building an empty "Код IN ()" filter below.
            if (id_oop.Length == 0)
                return;
            // For ids {4, 9} the filter is "Код IN (4,9)". Only programmes loaded by FillData can
            // match, so links to other programmes produce no node.
            var rows = dt_oop.Select("Код IN (" + string.Join(",", id_oop) + ")");
            foreach (dsSOLBEFEN.ООПRow r in rows)
            {
                if (r.RowState == DataRowState.Deleted)
                    continue;
                // Values are in column order; null fields fall back to false, "-", "", 0, 0 and 0.
                TreeListNode tn = tList.AppendNode(new object[] { r.IsИспользуетсяNull() ? false : r.Используется, r.IsШифрNull() ? "-" : r.Шифр, r.IsНазваниеNull() ? "" : r.Название, r.IsТипГОСаNull() ? 0f : r.ТипГОСа, r.IsКвалификацияNull() ? 0 : r.Квалификация, r.IsИсточникNull() ? 0 : r.Источник }, null);
                // The row kept in Tag is what bbiDelOOP_ItemClick uses to find the programme code.
                tn.Tag = r;

            }
        }
        #endregion


        /// <summary>
        /// Обновление данных всех требований, точнее самих строк,
        /// отображающих функции и знания умения и навыки
        /// </summary>
        private void UpdateFuncsAndSkillsIfNeed(bool forcy = false)
        {
            foreach (var req in dt_require)
            {
                // With forcy false, as in FillData, only rows whose summary text is null or empty
                // are rebuilt; forcy true rebuilds all of them.
                if (forcy || req.IsFunctionsNull() || req.Functions == "")
                    classes.ExtentionClass.FillReqFunctions(req);
                if (forcy || req.IsSkillsNull() || req.Skills == "")
                    classes.ExtentionClass.FillReqSkills(req);
            }
        }

    
        /// <summary>
        /// Обновление данных о требовании при изменении данных в таблице Skills
        /// </summary>
        private void gvSkills_RowUpdated(object sender, RowObjectEventArgs e)
        {
            // Runs after a skill row is committed, so the requirement's summary text follows each
            // add or edit.
            var selReq = SelectedRequirenment; if (selReq == null) return;
            classes.ExtentionClass.FillReqSkills(selReq);
        }

        /// <summary>
        /// Обновление Fix строки запрошенных функций в таблице требоаний при Commit в гриде Functions
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void gvFunctions_RowUpdated(object sender, RowObjectEventArgs e)
        {
            var selReq = SelectedRequirenment; if (selReq == null) return;

            // Same refresh for the requirement's functions text after a function row is committed.
            classes.ExtentionClass.FillReqFunctions(selReq);
        }
    }
}
