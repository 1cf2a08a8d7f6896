/*
 * Manages an editable list of discipline names shown in a grid and kept in a typed table. New
 * names can be typed only into the grid's top new-item row, and each row must have a non-empty
 * name that no other loaded row has before the grid accepts it. Hide, delete, info and lock
 * actions work on the selected or focused rows; delete falls back to hiding when plan lines still
 * refer to a discipline by code or by name. Save writes pending row edits and the "use in plans"
 * flag together, and it runs with a prompt when the control is hidden. The filter panel builds an
 * SQL condition and reloads through FillData, first asking what to do with unsaved edits.
 */
using System;
using System.Windows.Forms;
using System.Data;
using System.Data.SqlClient;
using DevExpress.XtraEditors;
using SOLBEFEN;
using DevExpress.XtraGrid.Columns;
using DevExpress.Data;
using DevExpress.XtraBars;
using DevExpress.XtraGrid.Views.Base;
using DevExpress.XtraNavBar;
using DevExpress.XtraEditors.Repository;
using DevExpress.XtraTreeList;
using DevExpress.XtraGrid.Views.Grid;
using FastReport;
using DevExpress.Utils;
using DevExpress.XtraRichEdit;
using DevExpress.XtraRichEdit.API.Native;
using DevExpress.XtraPrinting;
using System.Security.Cryptography;
using DevExpress.XtraRichEdit.Layout;

namespace DRANOLOR
{
    // ---------------------- Панель работы со справочником дисциплин
    public partial class ucHBDiscs : UserControl
    {
        // ----------------------- Параметры =--------------------------------
        SOLBEFEN.dsSOLBEFEN.ПланыДисциплиныDataTable disc_dt;
        /// <summary>
        /// Last value of the "use in plans" flag known to be stored. Save compares it with the
        /// toolbar check box to detect an unsaved toggle, and SaveParam updates it only after a
        /// successful write.
        /// </summary>
        bool useInPlans;


        // -------------------- события и обработчики ----------------------
        public ucHBDiscs()
        {
            InitializeComponent();

            // Fills sixteen study-year labels, newest first, from the current year Y down to Y-15,
            // each as "Y-(Y+1)".
            int year = DateTime.Now.Year;
            while (year >= (DateTime.Now.Year - 15))
            {
                cmbYears.Items.Add(year.ToString() + "-" + (year + 1).ToString());
                year--;
            }
            // Index 1 preselects the second label, the study year that began one calendar year
            // before the current one.
            cmbYears.SelectedIndex = 1;
            chkShowHidden.Checked = Global.ShowHiddenDisc;
            // The handler is called directly because setting Checked raises CheckedChanged only
            // when the value changes, and the grid filter must match the saved setting either way.
            chkShowHidden_CheckedChanged(null, null);
        }

        /// <summary>
        /// query is an SQL condition without the WHERE keyword; an empty string loads every row.
        /// </summary>
        public void FillData(string query = "")
        {
            bool firstLoad = disc_dt == null;
            if (disc_dt == null)
            {
                disc_dt = new SOLBEFEN.dsSOLBEFEN.ПланыДисциплиныDataTable();
            }

            disc_dt.Clear();
            gcDS.DataSource = null;

            // WHERE is appended only for a non-empty condition, so an empty query runs the base
            // select unchanged.
            SqlDataAdapter da = new SqlDataAdapter(Global.GetSelectCommand(disc_dt) + (query != "" ? " WHERE " : "") + query, Global.cnn);
            da.Fill(disc_dt);
            gcDS.DataSource = disc_dt;
            // Sorting by the first column (the discipline name) is set again after each reload.
            gvDS.Columns[0].SortIndex = 0;

            // Only the first load reads the stored flag into both the field and the check box, so
            // a later reload keeps an unsaved toggle.
            if (firstLoad)
            {
                useInPlans = Global.NameFromList();
                chkUseInPlans.EditValue = useInPlans;
            }
        }

        /// <summary>
        /// Returns false and fills mess when another loaded row, one with a different Код, has the
        /// same name. Only rows currently in the table are compared, so under an "unused" filter
        /// the check covers just that subset.
        /// </summary>
        bool CheckUnique(SOLBEFEN.dsSOLBEFEN.ПланыДисциплиныRow d, ref string mess)
        {
            // Single quotes are doubled so that a name with an apostrophe stays a valid filter
            // literal; a null name is compared as an empty string.
            DataRow[] drs = disc_dt.Select("Код <> " + d.Код + " AND Дисциплина = '" + (d.Дисциплина ?? "").Replace("'", "''") + "'");

            if (drs.Length > 0)
            {
                // If any duplicate is a hidden row, the message tells the user to unhide it rather
                // than add a second copy.
                bool existsRemoved = false;
                foreach (SOLBEFEN.dsSOLBEFEN.ПланыДисциплиныRow dr in drs)
                {
                    if (!dr.IsУдаленаNull() && dr.Удалена)
                    {
                        existsRemoved = true;
                        break;
                    }
                }
                mess = "Дисциплина с указанным наименованием уже имеется в списке" + (existsRemoved ? " среди скрытых дисциплин, Вы можете просто её отобразить" : "") + "!";
                
                return false;
            }

            return true;
        }

        /// <summary>
        /// Checks the empty name first, then uniqueness. When e.Valid is false the grid keeps the
        /// row focused and shows ErrorText.
        /// </summary>
        private void gvDS_ValidateRow(object sender, ValidateRowEventArgs e)
        {
            DataRow dr = gvDS.GetDataRow(e.RowHandle);
            string mess = "";

            if (((dr as SOLBEFEN.dsSOLBEFEN.ПланыДисциплиныRow))["Дисциплина"].ToString() == "")
            {
                e.Valid = false;
                e.ErrorText = "Наименование дисциплины не может быть пустой строкой!";
                return;
            }

            if (!CheckUnique(dr as SOLBEFEN.dsSOLBEFEN.ПланыДисциплиныRow, ref mess))
            {
                e.Valid = false;
                e.ErrorText = mess;
                return;
            }

            else
            {
                e.Valid = true;
            }

        }

        /// <summary>
        /// Editors open only in the new-item row, so existing names cannot be changed in place. A
        /// null sender also cancels, because the null-conditional yields null, which never equals
        /// NewItemRowHandle.
        /// </summary>
        private void gvDS_ShowingEditor(object sender, System.ComponentModel.CancelEventArgs e)
        {
            GridView gv = sender as GridView;

            if (gv?.FocusedRowHandle != DevExpress.XtraGrid.GridControl.NewItemRowHandle)
                e.Cancel = true;
        }
        
        /// <summary>
        /// Flips the hidden flag of each selected row; the change stays in the table until Save.
        /// </summary>
        private void tsmiHide_Click(object sender, ItemClickEventArgs e)
        {
            if (gvDS.SelectedRowsCount == 0)
            {
                XtraMessageBox.Show("Выберите запись, для которой нужно выполнить операцию!", "Отмена операции", MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
                return;
            }

            DialogResult dr = XtraMessageBox.Show("Вы уверены, что хотите сменить видимость выбранных дисциплин?", "Запрос",
                MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation);
            if (dr == DialogResult.OK)
            {
                int[] rows = gvDS.GetSelectedRows();
                // Handles are walked from the last to the first, so a row that leaves the view (a
                // newly hidden row under the filter, or a deleted row) cannot shift the handles
                // still to be processed.
                for (int i = rows.Length - 1; i >= 0; i--)
                {
                    DataRow dra = gvDS.GetDataRow(rows[i]);
                    if (dra != null)
                    {
                        // -1 tells HideDisc to toggle.
                        HideDisc(dra, -1);
                    }
                }
            }
        }

        /// <summary>
        /// Rows still used by plan lines are hidden instead of deleted, and their names are
        /// collected for one summary message. Other rows are only marked deleted and reach the
        /// database on Save.
        /// </summary>
        private void tsmiDelete_Click(object sender, ItemClickEventArgs e)
        {
            if (gvDS.SelectedRowsCount == 0)
            {
                XtraMessageBox.Show("Выберите запись, для которой нужно выполнить операцию!", "Отмена операции", MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
                return;
            }

            string noDels = "";

            DialogResult dr = XtraMessageBox.Show("Вы уверены, что хотите удалить выбранные дисциплины?", "Запрос",
                MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation);
            if (dr == DialogResult.OK)
            {
                int[] rows = gvDS.GetSelectedRows();
                for (int i = rows.Length - 1; i >= 0; i--)
                {
                    DataRow dra = gvDS.GetDataRow(rows[i]);
                    if (dra != null)
                    {
                        if (HasLink(dra as SOLBEFEN.dsSOLBEFEN.ПланыДисциплиныRow))
                        {
                            // 0 only hides, so a row that is already hidden stays hidden.
                            HideDisc(dra, 0);
                            noDels += (noDels != "" ? "\r\n" : "") + dra["Дисциплина"].ToString();
                        }
                        else
                        {
                            dra.Delete();
                        }
                    }
                }
                if (noDels != "")
                {
                    XtraMessageBox.Show("Некоторые из выбранных дисциплин используется в одном или нескольких планах.\r\n" +
                                        "Удаление таких дисциплин невозможно, т.к. это вызовет ошибки в других модулях!\r\n" +
                                        "Чтобы данные дисциплины не были доступны для выбора, они были просто скрыты.\r\n" + 
                                        "Применено для:\r\n" + noDels, "Отмена операции", MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
                }
            }
        }
        // Выполняем проверку наличия ссылок на запись в других таблицах БД (по коду или наименованию дисциплины)
        bool HasLink(SOLBEFEN.dsSOLBEFEN.ПланыДисциплиныRow dr)
        {
            if (dr == null)
            {
                return false;
            }

            // Matches on code or on exact name, so plan lines whose name was typed by hand with
            // the same text also count as a use.
            string query = "SELECT Count(Код) FROM ПланыСтроки WHERE КодДисциплины = @code" + 
                                " OR Дисциплина = @name";
            SqlCommand cmd = new SqlCommand(query, Global.cnn);
            cmd.Parameters.AddWithValue("@code", dr.Код);
            cmd.Parameters.AddWithValue("@name", (object)dr.Дисциплина ?? DBNull.Value);
            int executeResult = Global.GetValueIsDBNull(cmd.ExecuteScalar()) > 0 ? 1 : 0;
            return executeResult > 0;
        }

        private void cmiHide_Click(object sender, EventArgs e)
        {
            tsmiHide_Click(null, null);
        }
        
        /// <summary>
        /// vis picks the action: -1 toggles, 0 only hides, 1 only shows, and a null flag counts as
        /// visible. Example: with -1, a visible row is set hidden and the method returns at once; a
        /// hidden row skips the first branch and is shown.
        /// </summary>
        private void HideDisc(DataRow dr, int vis)
        {
            if (dr != null)
            {
                if ((dr.IsNull("Удалена")) || ((bool)dr["Удалена"] == false))
                {
                    if ((vis == -1) || (vis == 0))
                    {
                        dr["Удалена"] = true;
                        return;
                    }
                }
                if ((vis == -1) || (vis == 1))
                {
                    dr["Удалена"] = false;
                    return;
                }
            }
        }

        private void tsbSave_ItemClick(object sender, ItemClickEventArgs e)
        {
            Save(false);
        }

        /// <summary>
        /// Does nothing unless the table has changes or the flag was toggled. With ask_user false
        /// it saves without a prompt. Answering No to the prompt discards the row edits but leaves
        /// the check box as it is. A failure rolls back all row edits.
        /// </summary>
        public void Save(bool ask_user, string message = "")
        {
            if ((disc_dt.GetChanges() != null) || (useInPlans != (bool)chkUseInPlans.EditValue))
            {
                if (message == "")
                {
                    message = "В справочнике дисциплин есть незафиксированные изменения! Сохранить их перед выходом? Иначе несохраненные данные будут потеряны!";
                }
                if (!ask_user || (DialogResult.Yes == XtraMessageBox.Show(message, "Внимание!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)))
                {
                    try
                    {
                        Global.Save(disc_dt, null, null, false);
                        // The flag is written after the rows, and only when the row save did not
                        // throw.
                        SaveParam();
                        XtraMessageBox.Show("Информация успешно сохранена", "Результат выполнения", MessageBoxButtons.OK, MessageBoxIcon.Information);
                    }
                    catch (Exception ex)
                    {
                        XtraMessageBox.Show("Произошла ошибка при сохранении:\r\n" + ex.Message + "\r\nБудет произведен откат всех изменений!", "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error);
                        RejectChanges();
                    }
                }
                else
                {
                    RejectChanges();
                }
            }
        }

        /// <summary>
        /// Writes the flag into the NameDiscFromList row of Параметры, creating that row when it is
        /// missing. Category and comment are filled only when empty. On error it only reports, and
        /// useInPlans keeps its old value, so the next Save tries again.
        /// </summary>
        void SaveParam()
        {
            if (useInPlans == (bool)chkUseInPlans.EditValue)
            {
                return;
            }

            try
            {
                SqlDataAdapter da = null;
                DataTable dtPar = Global.FillDT("SELECT * FROM Параметры WHERE Параметр = 'NameDiscFromList'", ref da, null);
                DataRow dr = null;
                if (dtPar.Rows.Count == 0) { dr = dtPar.NewRow(); }
                else { dr = dtPar.Rows[0]; }
                dr["Значение"] = (bool)chkUseInPlans.EditValue ? "1" : "0";
                if (dr.IsNull("Параметр")) { dr["Параметр"] = "NameDiscFromList"; }
                if (dr.IsNull("Категория")) { dr["Категория"] = "Планы"; }
                if (dr.IsNull("Комментарий")) { dr["Комментарий"] = "Запретить ручной ввод дисциплин в плане. Выбор только из списка дисциплин (ПланыДисциплины)"; }
                // A newly created row is still detached; it must be added before the adapter can
                // insert it.
                if (dr.RowState == DataRowState.Detached) { dtPar.Rows.Add(dr); }
                if (da != null) { da.Update(dtPar); }
                dtPar.Dispose();
                useInPlans = (bool)chkUseInPlans.EditValue;
            }
            catch (Exception ex)
            {
                MessageBox.Show("При сохранении параметров произошла ошибка:\r\n" + ex.Message);
            }
        }

        /// <summary>
        /// Hiding the control offers to save pending changes.
        /// </summary>
        private void ucHBDiscs_VisibleChanged(object sender, EventArgs e)
        {
            if (disc_dt == null)
            {
                return;
            }

            if (!this.Visible)
            {
                Save(true);
            }
        }

        void RejectChanges()
        {
            disc_dt.RejectChanges();
        }

        private void cmiInfo_Click(object sender, EventArgs e)
        {
            bDiscInfo_ItemClick(null, null);
        }

        /// <summary>
        /// Needs a focused data row. Negative handles such as the new-item row are rejected with
        /// the same message used by the other actions.
        /// </summary>
        private void bDiscInfo_ItemClick(object sender, ItemClickEventArgs e)
        {
            if ((gvDS.FocusedRowHandle < 0) || (gvDS.GetFocusedDataRow() == null))
            {
                XtraMessageBox.Show("Выберите запись, для которой нужно выполнить операцию!", "Отмена операции", MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
                return;
            }
            dlgDiscInfo ps = new dlgDiscInfo(gvDS.GetFocusedDataRow() as SOLBEFEN.dsSOLBEFEN.ПланыДисциплиныRow, true);
            ps.ShowDialog();
        }

        private void bbiLock_ItemClick(object sender, ItemClickEventArgs e)
        {
            ShowLockWizard();
        }

        private void tsmiDiscLock_Click(object sender, EventArgs e)
        {
            ShowLockWizard();
        }

        private void ShowLockWizard()
        {
            if ((gvDS.FocusedRowHandle < 0) || (gvDS.GetFocusedDataRow() == null))
            {
                XtraMessageBox.Show("Выберите запись, для которой нужно выполнить операцию!", "Отмена операции", MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
                return;
            }

            // The wait cursor covers building the dialog and is restored after it closes.
            Cursor saveCursor = Cursor;
            Cursor = Cursors.WaitCursor;
            dlgDiscLock dl = new dlgDiscLock(gvDS.GetFocusedDataRow() as SOLBEFEN.dsSOLBEFEN.ПланыДисциплиныRow);
            dl.ShowDialog();
            Cursor = saveCursor;
        }

        private void bFilterStart_Click(object sender, EventArgs e)
        {
            SetFilter();
        }

        private void chkShowUnused_CheckedChanged(object sender, EventArgs e)
        {
            // The year option applies only together with "unused", so it is enabled only while
            // that box is checked.
            chkAfterYear.Enabled = chkShowUnused.Checked;
        }

        private void bbiFilter_ItemClick(object sender, ItemClickEventArgs e)
        {
            panel1.Visible = !panel1.Visible;
        }

        /// <summary>
        /// Clears "unused" and reloads all rows. The year box keeps its state but is ignored while
        /// "unused" is off.
        /// </summary>
        private void bFilterReset_Click(object sender, EventArgs e)
        {
            chkShowUnused.Checked = false;
            SetFilter();
        }

        /// <summary>
        /// A reload replaces the table, so pending edits come first: Yes saves, No drops them, and
        /// Cancel stops the operation and also unchecks "unused". With no pending edits dr stays No
        /// and the reload goes ahead.
        /// </summary>
        void SetFilter()
        {
            DialogResult dr = DialogResult.No;
            if (disc_dt.GetChanges() != null)
            {
                 dr = MessageBox.Show("Для выполнения операции требуется повторное чтение информации из базы.\r\n" +
                                "Примените выполненные изменения, иначе они будут потеряны!\r\n" +
                                "Да - Применить изменения и выполнить операцию\r\n" +
                                "Нет - Выполнить операцию без сохранения изменений\r\n" +
                                "Отмена - Отменить операцию", "Внимание", 
                                MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation);
            }

            if (dr == DialogResult.Cancel)
            {
                chkShowUnused.Checked = false;
                return;
            }

            if (dr == DialogResult.Yes)
            {
                // If this save fails, its edits are rolled back, and the reload below still runs.
                Save(false);
            }
           
            // Passing an empty query reloads every entry; the stored "use in plans" flag is read
            // only on the first load, so a reload keeps it untouched. The year filter compares the first
            // four characters of the plan's study year, so picking "2019-2020" keeps plans whose
            // year starts at 2019 or later.
            FillData(chkShowUnused.Checked ? "not exists(Select Код From ПланыСтроки Where КодДисциплины = ПланыДисциплины.Код" +
                                    (chkAfterYear.Checked ? " AND ПланыСтроки.КодПлана IN (Select Код From Планы Where CONVERT(INT, SUBSTRING (УчебныйГод, 1, 4)) >= "
                                                            + cmbYears.Text.Substring(0, 4) + ")" : "") + ")" : "");
        }

        /// <summary>
        /// Hidden rows are filtered out in the view only and stay in the table. The choice is also
        /// stored in Global, which the constructor reads for the next instance.
        /// </summary>
        private void chkShowHidden_CheckedChanged(object sender, EventArgs e)
        {
            Global.ShowHiddenDisc = chkShowHidden.Checked;
            gvDS.ActiveFilterString = chkShowHidden.Checked ? "" : "Удалена = 0 OR Удалена is null";
        }
    }
}
