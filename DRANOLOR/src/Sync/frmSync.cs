/*
 * Lets the user compare a locally edited handbook table with its copy in the database and move
 * rows between the two. The combo box lists tables from the workspace; picking one sets dsdt and
 * calls FillTable, which loads the matching database rows into dbdt, rebinds both grids and builds
 * format and filter expressions from each row's sync status. Moving focus in the left grid colors
 * the related rows in the right grid. Every menu action changes dsdt or the database and then
 * calls FillTable again, so the colors and the filter are rebuilt from the new data.
 */
using System;
using System.Data;
using System.Windows.Forms;
using DevExpress.XtraGrid.Views.Grid;
using DevExpress.XtraGrid.Views.Base;
using DevExpress.XtraEditors;
using DevExpress.XtraGrid;
using System.Data.SqlClient;
using DRANOLOR.Sync.Forms;
using System.Collections.Generic;
namespace DRANOLOR.Sync
{
    /// <summary>
    /// Форма синхронизации
    /// </summary>
    public partial class frmSync : Form
    {
        /// <summary>
        /// Workspace that supplies the handbook list, the dataset used for constraint toggling, and
        /// the local import.
        /// </summary>
        SOLBEFEN.clsWorkSpace ws;
        DataTable dsdt; //таблица основной схемы (вторичная)
        DataTable dbdt; //таблица из базы (первичная)
        /// <summary>
        /// Shared connection, opened and closed by FillTable and gvDS_FocusedRowChanged and passed
        /// to the static sync helpers.
        /// </summary>
        SqlConnection cnn;
        /// <summary>
        /// When true, the full handbook list is requested and FillTable skips the check for pending
        /// changes.
        /// </summary>
        bool all;

        /// <summary>
        /// Конструктор формы синхронизации
        /// </summary>
        /// <param name="ws">Рабочая область</param>
        /// <param name="cnn">Подключение</param>
        public frmSync(SOLBEFEN.clsWorkSpace ws, SqlConnection cnn = null, bool all = false)
        {
            // InitializeComponent must run first because FillList writes to cmbHB.
            InitializeComponent();
            this.cnn = cnn;
            // A null argument falls back to the global connection.
            if (this.cnn == null)
                this.cnn = Global.cnn;
            this.ws = ws;
            // Stored before FillList, which passes it to HandbooksForSync.
            this.all = all;
            FillList();
        }
                /// <summary>
        /// Событие на изменение элемента списка для загрузки новой таблицы
        /// </summary>
        /// <param name="sender">Отправитель</param>
        /// <param name="e">Аргументы события</param>
        private void cmbHB_SelectedIndexChanged(object sender, EventArgs e)
        {
            // Rebinding the list can clear the selection, so a null item is ignored rather than
            // cast.
            if (cmbHB.SelectedItem == null)
                return;
            dsdt = (DataTable)cmbHB.SelectedItem;
            FillTable();
        }

        /// <summary>
        /// Loads the handbooks needing synchronization into the combo box; when there are none, it
        /// only shows a message and the combo keeps its previous contents.
        /// </summary>
        private void FillList()
        {
            List<DataTable> l = ws.HandbooksForSync(all);
            if (l.Count > 0)
            {
                // Clearing DataSource before assigning the new list makes the combo rebind even
                // when the list object is reused; rebinding can move the selection and so raise
                // cmbHB_SelectedIndexChanged.
                cmbHB.ComboBox.DataSource = null;
                cmbHB.ComboBox.DataSource = l;
                cmbHB.ComboBox.DisplayMember = "TableName";
                cmbHB.SelectedItem = 0;

            }
            else
                MessageBox.Show("Все справочники синхронизированы!", "ОК", MessageBoxButtons.OK, MessageBoxIcon.Information);
        }

        /// <summary>
        /// Загрузка данных в две таблицы и их форматирование
        /// </summary>
        private void FillTable()
        {
            //Проверка наличия таблиц
            if (dsdt == null)
                return;
            // An exception from Open, such as when the connection is already open, is swallowed,
            // and the method continues in whatever state the connection is in.
            try
            {
                cnn.Open();
            }
            catch { }
            // Unless all is set, a table with no pending changes is dropped by reloading the list
            // instead of being shown.
            if (!all)
                if (!SOLBEFEN.Global.HasModify(dsdt, cnn))
                {
                    FillList();
                    return;
                }
            //Загрузка из БД
            SqlDataAdapter adp = new SqlDataAdapter(SOLBEFEN.Global.GetSelectCommand(dsdt) + SOLBEFEN.Global.GetAddonSelect(dsdt), cnn);
            // Clone copies only the schema, so dbdt gets the same columns and constraints as dsdt
            // but none of its rows before Fill.
            dbdt = dsdt.Clone();
            adp.Fill(dbdt);
            dbdt.TableName = dsdt.TableName;

            // Clears the old expressions on both grids; the loops below append to them with " Or
            // ", so skipping this would keep the previous table's highlighting.
            ResetExpression(gvDS);
            ResetExpression(gvDB);

            // Setting DataSource to null and clearing columns lets the grid create columns for the
            // new table instead of keeping the old ones.
            gcDB.DataSource = null;
            gvDB.Columns.Clear();
            gcDB.DataSource = dbdt;
            cnn.Close();
            //Форматирование вторичной
            gcDS.DataSource = null;
            gvDS.Columns.Clear();
            // The filter is rebuilt together with condition 0 and 1, so the left grid ends up
            // showing only Deleted, Modified or Added rows.
            gvDS.ActiveFilterString = "";
            SOLBEFEN.Global.DataStatus ds = SOLBEFEN.Global.DataStatus.Unchanged;
            foreach (DataRow dr in dsdt.Rows)
            {
                // The loop writes to conditions 0, 1 and 3, so it stops if the designer's four
                // conditions are missing.
                if (gvDS.FormatConditions.Count < 4)
                    break;
                ds = SOLBEFEN.Global.SyncRow(dr, cnn);
                string ex = SOLBEFEN.Global.GetExpression(dsdt, dr);
                // Linked rows are added to condition 3 before the empty-expression check below.
                if (SOLBEFEN.Global.HasLink(dr))
                {
                    // Expressions are joined with " Or ": with row expressions A then B, condition
                    // 3 becomes "A Or B".
                    gvDS.FormatConditions[3].Expression += (gvDS.FormatConditions[3].Expression != "" ? " Or " : "") + ex;
                }
                if (ex == "")
                    continue;
                // Deleted and Modified rows share condition 0, Added rows use condition 1;
                // Unchanged rows get no color and are filtered out. Condition 2 is not used on
                // this grid.
                if (ds == SOLBEFEN.Global.DataStatus.Deleted || ds == SOLBEFEN.Global.DataStatus.Modified)
                {
                    gvDS.FormatConditions[0].Expression += (gvDS.FormatConditions[0].Expression != "" ? " Or " : "") + ex;
                    gvDS.ActiveFilterString += (gvDS.ActiveFilterString != "" ? " Or " : "") + ex;
                }
                else if (ds == SOLBEFEN.Global.DataStatus.Added)
                {
                    gvDS.FormatConditions[1].Expression += (gvDS.FormatConditions[1].Expression != "" ? " Or " : "") + ex;
                    gvDS.ActiveFilterString += (gvDS.ActiveFilterString != "" ? " Or " : "") + ex;
                }
            }

            // Binding after the loop means the grid first draws with the finished filter and
            // conditions.
            gcDS.DataSource = dsdt;

        }
        /// <summary>
        /// Удаление условий форматирования
        /// </summary>
        /// <param name="gv">Отображение</param>
        private void ResetExpression(GridView gv)
        {
            // Only conditions whose Tag is null or true are cleared; the designer sets Tag to true
            // on all four conditions of each grid.
            for (int i = 0; i < gv.FormatConditions.Count; i++)
                if (gv.FormatConditions[i].Tag == null || (bool)gv.FormatConditions[i].Tag == true)
                    gv.FormatConditions[i].Expression = "";
        }
        /// <summary>
        /// Событие при изменении выделенной строки в основной таблице
        /// </summary>
        /// <param name="sender">Отправитель</param>
        /// <param name="e">Аргументы события</param>
        private void gvDS_FocusedRowChanged(object sender, FocusedRowChangedEventArgs e)
        {
            // Same tolerant open as in FillTable.
            try
            {
                cnn.Open();
            }
            catch
            {
            }
            DataRow dr = null;
            // Nothing to highlight until FillTable has loaded the database table.
            if (dbdt == null)
                return;
            //Загрузка и поиск первичной строки
            ResetExpression(gvDB);
            if (gvDS.SelectedRowsCount > 0)
            {
                dr = gvDS.GetFocusedDataRow();
                if (dr == null)
                    return;
                DataRow pdr = null;
                DataTable pdt = null;
                // Besides the status, SyncRow fills pdt and pdr through ref; pdr is matched
                // against each database row and pdt is searched with RowContains below.
                SOLBEFEN.Global.DataStatus ds = SOLBEFEN.Global.SyncRow(dr, ref pdt, ref pdr, cnn);
                string ex = "";
                foreach (DataRow pdri in dbdt.Rows)
                {
                    // Guards the indexing of conditions 0 to 3.
                    if (gvDB.FormatConditions.Count < 4)
                        break;
                    ex = SOLBEFEN.Global.GetExpression(dbdt, pdri);
                    if (ex == "")
                        continue;
                    // The database row equal to pdr is colored by status: condition 0 for Deleted
                    // or Modified, 1 for Added, 2 for Unchanged.
                    if (SOLBEFEN.Global.RowEqual(pdri, pdr, true))
                    {
                        if (ds == SOLBEFEN.Global.DataStatus.Deleted || ds == SOLBEFEN.Global.DataStatus.Modified)
                            gvDB.FormatConditions[0].Expression += (gvDB.FormatConditions[0].Expression != "" ? " Or " : "") + ex;
                        else if (ds == SOLBEFEN.Global.DataStatus.Added)
                            gvDB.FormatConditions[1].Expression += (gvDB.FormatConditions[1].Expression != "" ? " Or " : "") + ex;
                        else if (ds == SOLBEFEN.Global.DataStatus.Unchanged)
                            gvDB.FormatConditions[2].Expression += (gvDB.FormatConditions[2].Expression != "" ? " Or " : "") + ex;
                    }
                    //Выделение всех первичных строк, содержащихся в ведомой строке
                    else if (SOLBEFEN.Global.RowContains(pdri, pdt))
                        gvDB.FormatConditions[3].Expression += (gvDB.FormatConditions[3].Expression != "" ? " Or " : "") + ex;
                }
            }
            cnn.Close();
        }
        /// <summary>
        /// Событие на сохранение справочника в базу данных
        /// </summary>
        /// <param name="sender">Отправитель</param>
        /// <param name="e">Аргументы события</param>
        private void tsmiSaveHb_Click(object sender, EventArgs e)
        {
            // Saves the whole current table; the selection is not used.
            SaveActiveTable();
        }
        /// <summary>
        /// Сохранение для управляющих элементов
        /// </summary>
        private void SaveActiveTable()
        {
            // With nothing selected in the combo, there is no table and nothing happens.
            if (dsdt != null)
            {
                string tab = "";
                // Save reports the saved table's name through tab, and the success message appears
                // only when it returns true.
                if (SOLBEFEN.Global.Save(dsdt, ref tab))
                    MessageBox.Show("Справочник '" + tab + "' успешно сохранен.", "OK", MessageBoxButtons.OK, MessageBoxIcon.Information);
            }
        }

        private void tsmiHelp_Click(object sender, EventArgs e)
        {
            // Shown modally, so the sync form waits until the help window closes.
            frmHelp fh = new frmHelp();
            fh.ShowDialog();
        }

        /// <summary>
        /// Удаление выделенных записей (только из вторичной таблицы)
        /// </summary>
        /// <param name="sender">Отправитель</param>
        /// <param name="e">Аргументы события</param>
        private void tsmiDelSelect_Click(object sender, EventArgs e)
        {
            // Removal touches only dsdt; the database changes only when a save action runs later.
            if (MessageBox.Show("Вы уверены, что хотите удалить выбранные строки? Удаление затронет только редактируемый план, изменений в базе не будет. ",
                "Запрос", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) == DialogResult.OK)
            {
                if (gvDS.SelectedRowsCount > 0)
                {
                    string msg = "";
                    // Walks the selection from last to first, so removing a row does not shift the
                    // handles still to be read; negative handles are group rows and are skipped.
                    for (int i = gvDS.SelectedRowsCount - 1; i >= 0; i--)
                    {
                        if (gvDS.GetSelectedRows()[i] >= 0)
                            try
                            {
                                dsdt.Rows.Remove(gvDS.GetDataRow(gvDS.GetSelectedRows()[i]));
                            }
                            catch (Exception E)
                            {
                                // Only the last error message is kept; the loop continues with the
                                // remaining rows.
                                msg = E.Message;
                            }
                    }
                    if (msg != "")
                    {
                        MessageBox.Show("Не удалось удалить одну или несколько строк. Проблемные строки выделены в таблице. \r\n" + msg, "Ошибка",
                            MessageBoxButtons.OK, MessageBoxIcon.Error);
                        // On error the method returns before FillTable, so the grids are not
                        // rebuilt.
                        return;
                    }
                }
                FillTable();
            }
        }
        /// <summary>
        /// Сохранение только выделенных строк во вторичной таблице (синхронизация выбранного)
        /// </summary>
        /// <param name="sender">Отправитель</param>
        /// <param name="e">Аргументы события</param>
        private void tsmiSaveSelect_Click(object sender, EventArgs e)
        {
            if (MessageBox.Show("Вы уверены, что хотите сохранить выбранные строки в базу данных?",
                "Запрос", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) == DialogResult.OK)
            {
                DataRow dr = null;
                DataRow pdr = null;
                DataTable pdt = null;
                DataRowState drs = DataRowState.Unchanged;
                // Asks about conflicts once per run: 0 means not asked yet, 1 means force such
                // rows as new, 2 means leave their state as it is.
                int addSql = 0;
                if (gvDS.SelectedRowsCount > 0)
                {
                    for (int i = 0; i < gvDS.SelectedRowsCount; i++)
                        if (gvDS.GetSelectedRows()[i] >= 0)
                        {
                            dr = gvDS.GetDataRow(gvDS.GetSelectedRows()[i]);
                            // The original state is saved here so that it can be put back if
                            // SaveRow throws.
                            drs = dr.RowState;
                            if (dr.RowState == DataRowState.Unchanged || dr.RowState == DataRowState.Modified)
                            {
                                drs = dr.RowState;
                                // A Deleted status for an Unchanged or Modified row is what the
                                // conflict prompt describes: a local row whose original is not in
                                // the database.
                                if (SOLBEFEN.Global.SyncRow(dr, ref pdt, ref pdr, cnn) == SOLBEFEN.Global.DataStatus.Deleted)
                                {
                                    if (addSql == 0)
                                    {
                                        addSql = MessageBox.Show("Внимание! В выборке есть строки со статусом 'Unchanged' или 'Modified', " +
                                        "но оригинальной строки в базе для них нет. Хотите принудительно сохранять такие строки в базу? " +
                                        "Иначе они будут игнорироваться.", "Конфликт данных", MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.Yes ? 1 : 2;
                                    }
                                    if (addSql == 1)
                                    {
                                        // SetAdded only works on an Unchanged row, so
                                        // AcceptChanges comes first; the row is then saved as a
                                        // new record.
                                        dr.AcceptChanges();
                                        dr.SetAdded();
                                    }
                                }
                            }
                            try
                            {
                                // Added and Deleted rows skip the check above and come straight
                                // here with their state unchanged.
                                SOLBEFEN.Global.SaveRow(dr, cnn);
                            }
                            catch (Exception E)
                            {
                                // The number shown is the row's position in the selection,
                                // counting from one.
                                MessageBox.Show("При сохранении " + (i + 1).ToString() + "-й строки возникла ошибка!\r\n" + E.Message,
                                    "Ошибка сохранения", MessageBoxButtons.OK, MessageBoxIcon.Error);
                                // Puts back the recorded state; a forced row thus returns to
                                // Modified or Unchanged instead of staying Added.
                                if (drs == DataRowState.Modified)
                                {
                                    dr.AcceptChanges();
                                    dr.SetModified();
                                }
                                else if (drs == DataRowState.Unchanged)
                                {
                                    dr.AcceptChanges();
                                }
                            }
                        }
                }
                // Rebuilds the grids so rows that are now saved drop out of the status filter.
                FillTable();
            }
        }
        /// <summary>
        /// Использовать справочник из базы вместо локального (перезагрузка вторичной таблицы)
        /// </summary>
        /// <param name="sender">Отправитель</param>
        /// <param name="e">Аргументы события</param>
        private void tsmiUseHbFromDB_Click(object sender, EventArgs e)
        {
            // Called even when no table is selected, in which case dsdt is null.
            SOLBEFEN.Global.UseHandbookFromDB(dsdt, cnn);
            FillTable();
        }
        /// <summary>
        /// Заменить строку слева строкой справа
        /// </summary>
        /// <param name="sender">Отправитель</param>
        /// <param name="e">Аргументы события</param>
        private void tsmiReplaceRows_Click(object sender, EventArgs e)
        {
            if (MessageBox.Show("Вы точно хотите заменить выбранную строку слева выбранной строкой справа?",
                "Запрос", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) == DialogResult.OK)
            {
                // Replacement needs exactly one row on each side; any other selection shows a
                // warning.
                if ((gvDS.SelectedRowsCount == 1) && (gvDB.SelectedRowsCount == 1))
                {
                    if ((gvDS.GetSelectedRows()[0] >= 0) && (gvDB.GetSelectedRows()[0] >= 0))
                    {
                        DataRow dr1 = gvDS.GetDataRow(gvDS.GetSelectedRows()[0]);
                        DataRow dr2 = gvDB.GetDataRow(gvDB.GetSelectedRows()[0]);
                        // The link replacement is done first, while dr1 is still in dsdt.
                        SOLBEFEN.Global.ReplacedLink(dr1, dr2);
                        bool flag = ws.plds.EnforceConstraints;
                        // Constraints on the workspace dataset are off while the row is removed
                        // and its replacement imported, so the steps in between are not rejected;
                        // the earlier setting is restored afterwards.
                        ws.plds.EnforceConstraints = false;
                        dsdt.Rows.Remove(dr1);
                        // The database row is imported only if dsdt has no equal row yet, which
                        // avoids a duplicate.
                        if(!SOLBEFEN.Global.RowContains(dr2, dsdt))
                            dsdt.ImportRow(dr2);
                        ws.plds.EnforceConstraints = flag;
                    }
                    else
                    {
                        MessageBox.Show("Не выбраны строки для замены.", "Отмена операции", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                    }
                }
                else
                {
                    MessageBox.Show("Не выбраны строки для замены.", "Отмена операции", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                }
                // Runs even after a warning, so the grids are always rebuilt once the prompt is
                // confirmed.
                FillTable();
            }

        }
        /// <summary>
        /// Импорт справочника из локальной базы
        /// </summary>
        /// <param name="sender">Отправитель</param>
        /// <param name="e">Аргументы события</param>
        private void tsmiImportHB_Click(object sender, EventArgs e)
        {
            // Both checks make sure a table is selected before its name is read.
            if (cmbHB.SelectedItem == null)
                return;
            if ((DataTable)cmbHB.SelectedItem == null)
                return;
            if (MessageBox.Show("Вы уверены, что хотите импортировать данные из локальной базы? " +
                "Отображаемые в настоящий момент данные локального источника будут заменены на импортированные!", "Запрос",
                MessageBoxButtons.OKCancel, MessageBoxIcon.Question) == DialogResult.OK)
            {
                // Refills the handbook by name using the workspace's current form, program and
                // standard settings, replacing the local data shown on the left.
                ws.FillHandBook(((DataTable)cmbHB.SelectedItem).TableName, ws.EduForm, ws.EduProg, ws.GOS);
                FillTable();
            }
        }
        /// <summary>
        /// Скрытие/отображение правой панели
        /// </summary>
        /// <param name="sender">Отправитель</param>
        /// <param name="e">Аргументы события</param>
        private void tsbHideRP_Click(object sender, EventArgs e)
        {
            // Collapses or restores the database grid's panel; the left grid then fills the whole
            // split container.
            splitContainer1.Panel2Collapsed = !splitContainer1.Panel2Collapsed;
        }
    }
}
