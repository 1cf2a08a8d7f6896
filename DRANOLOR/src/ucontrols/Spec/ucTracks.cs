/*
 * Shows the tracks in an upper grid and the conditions of the focused track in a lower grid, and
 * keeps every edit in memory until it is saved to SQL Server in one transaction. FillData must run
 * first: it builds the track and condition tables, the lookup editors for the programme,
 * department and leader columns, and binds both grids. Toolbar handlers change rows directly or
 * through dlgTrackEditor and dlgFilterEditor, which get this control and read its tables. Focus
 * changes in the track grid refilter the condition grid by TrackId. Hiding the control calls
 * Save(true), which asks the user and either commits both tables or rejects their changes.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Windows.Forms;
using DRANOLOR.forms.Spec;
using DevExpress.XtraGrid.Views.Base;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraEditors;
using DevExpress.XtraEditors.Controls;
using DRANOLOR.forms._Spec;
using SOLBEFEN;

namespace DRANOLOR.ucontrols.Spec
{
    public partial class ucTracks : UserControl
    {
        #region Свойства

        /// <summary>
        /// Данные о треках
        /// </summary>
        internal dsSOLBEFEN.ТрекиDataTable dt_tracks { get; private set; }
        /// <summary>
        /// Данные условий выключения треков
        /// </summary>
        internal dsSOLBEFEN.plTrackFilterDataTable dt_trackFilter { get; private set; }
        /// <summary>
        /// Данные об ОП
        /// </summary>
        internal dsSOLBEFEN.ООПDataTable dt_oop { get; private set; }
        /// <summary>
        /// Данные о кафедрах
        /// </summary>
        internal dsSOLBEFEN.КафедрыDataTable dt_kaf { get; private set; }
        /// <summary>
        /// Данные о должностных лицах
        /// </summary>
        internal dsSOLBEFEN.ДолжностныеЛицаDataTable dt_pers { get; private set; }

        #endregion Свойства

        public ucTracks()
        {
            InitializeComponent();
        }

        /// <summary>
        /// Заполняет данными контрол.
        /// </summary>
        /// <param name="query">Запрос для загрузки данных</param>
        public void FillData(string query = "")
        {
            // Constraints are switched off so the typed set's rules are not checked while only the
            // Треки and plTrackFilter tables of this set are filled.
            dsSOLBEFEN dsWork = new dsSOLBEFEN();
            dsWork.EnforceConstraints = false;

            dt_tracks = dsWork.Треки;
            // Both added columns are expressions equal to КодООП, so they hold the programme code
            // as text; the lookups on clSpecName and clSpecType turn that code into the name and
            // type, for example code 5 shows the Название and Type of the programme whose Код is
            // 5.
            dt_tracks.Columns.Add("OOPName", typeof(String), "КодООП");
            dt_tracks.Columns.Add("OOPType", typeof(String), "КодООП");

            // The grid is detached here and bound to the new table only at the end, after the
            // lookup editors have been replaced.
            gcDS.DataSource = null;
            // The optional query is a bare condition appended after WHERE; an empty string loads
            // every track.
            SqlDataAdapter adap1 = new SqlDataAdapter(Global.GetSelectCommand(dt_tracks) + (query != "" ? " WHERE " : "") + query, Global.cnn);
            adap1.Fill(dt_tracks);

            dt_trackFilter = dsWork.plTrackFilter;
            // Only conditions of the loaded tracks are read: with query "КодООП = 7" the subselect
            // becomes "Select Код From Треки WHERE КодООП = 7", so the condition must use Треки
            // column names.
            SqlDataAdapter adap2 = new SqlDataAdapter(Global.GetSelectCommand(dt_trackFilter) + " WHERE TrackId IN (Select Код From Треки " + (query != "" ? " WHERE " : "") + query + ")", Global.cnn);
            adap2.Fill(dt_trackFilter);

            dt_oop = new dsSOLBEFEN.ООПDataTable();
            // Maps ТипГОСа to a label: 3 gives 'ФГОС-3', 3.5 gives 'ФГОС-3+', 3.75 gives 'ФГТ' for
            // Бакалавр and 'ФГОС-3++' otherwise, 4 gives 'ФГОС-4', 4.5 gives 'ФГОС-5', and any
            // other value gives an empty string.
            dt_oop.Columns.Add("Type", typeof(String), "IIF(ТипГОСа = 3, 'ФГОС-3', IIF(ТипГОСа = 3.5, 'ФГОС-3+', IIF(ТипГОСа = 3.75 AND Квалификация = " + ((int)Квалификация.Бакалавр).ToString() + ", 'ФГТ', IIF(ТипГОСа = 3.75, 'ФГОС-3++', IIF(ТипГОСа = 4, 'ФГОС-4', IIF(ТипГОСа = 4.5, 'ФГОС-5', ''))))))");
            dt_oop.Columns.Add("LongName", typeof(String), "Шифр + ' ' + Название");
            // Loads programmes without a parent plus every Бакалавр programme with ТипГОСа 3.75,
            // parent or not.
            SqlDataAdapter oopadap = new SqlDataAdapter(Global.GetSelectCommand(dt_oop) + " WHERE КодРодительскогоООП is null OR (ТипГОСа = 3.75 AND Квалификация = " + ((int)Квалификация.Бакалавр).ToString() + ")" + " Order by Шифр ASC", Global.cnn);
            oopadap.Fill(dt_oop);
            // The view offers child rows only for Бакалавр with ТипГОСа 3.75, and root rows for
            // every other kind, so for that kind a track is bound to a profile and not to its root
            // programme.
            DataView dv = new DataView(dt_oop, "(КодРодительскогоООП is not null AND ТипГОСа = 3.75 AND Квалификация = " + ((int)Квалификация.Бакалавр).ToString() + ") OR (КодРодительскогоООП is null AND NOT (ТипГОСа = 3.75 AND Квалификация = " + ((int)Квалификация.Бакалавр).ToString() + "))", "Шифр ASC", DataViewRowState.CurrentRows);
            // One view feeds all three programme lookups, so code, name and type always show the
            // same programme.
            clSpecCode.ColumnEdit = Global.GetBaseLookUp(dv, "Код", "Шифр",
                new LookUpColumnInfo[] 
            {
                new LookUpColumnInfo("Шифр", 70),
                new LookUpColumnInfo("Название", 300),
                new LookUpColumnInfo("Type", 60)
            });
            clSpecName.ColumnEdit = Global.GetBaseLookUp(dv, "Код", "Название");
            clSpecType.ColumnEdit = Global.GetBaseLookUp(dv, "Код", "Type");
            
            dt_kaf = new dsSOLBEFEN.КафедрыDataTable();
            // A null Номер shows as 0 and a null Название as empty text, so a department with
            // number 12 and name "X" shows as "12 X".
            dt_kaf.Columns.Add("Name", typeof(String), "ISNULL(Номер, 0) + ' ' + ISNULL(Название, '')");
            SqlDataAdapter adap = new SqlDataAdapter(Global.GetSelectCommand(dt_kaf) + " Order by Номер ASC", Global.cnn);
            adap.Fill(dt_kaf);
            clKaf.ColumnEdit = Global.GetBaseLookUp(dt_kaf, "Код", "Name");

            dt_pers = new dsSOLBEFEN.ДолжностныеЛицаDataTable();
            // Shows the person as "ФИО, Должность", with either part empty when null.
            dt_pers.Columns.Add("Name", typeof(String), "ISNULL(ФИО, '') + ', ' + ISNULL(Должность, '')");
            SqlDataAdapter adap7 = new SqlDataAdapter(Global.GetSelectCommand(dt_pers) + " Order by ФИО ASC", Global.cnn);
            adap7.Fill(dt_pers);
            clLeader.ColumnEdit = Global.GetBaseLookUp(dt_pers, "Код", "Name");

            gcFilter.DataSource = dt_trackFilter;
            // Until a track gets focus the condition grid matches only Id 0 rather than any
            // TrackId.
            gvFilter.ActiveFilterString = "Id = 0";

            gcDS.DataSource = dt_tracks;
            // Sorts by the first grid column, Наименование in the designer's column order.
            gvDS.Columns[0].SortIndex = 0;
        }

        #region Обработка событий

        /// <summary>
        /// Вызывает форму для добавления новой записи трека.
        /// </summary>
        private void bbiAdd_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            // A null row with false opens the editor for a new track; the editor adds the row
            // through this control.
            dlgTrackEditor dlg = new dlgTrackEditor(this, (dsSOLBEFEN.ТрекиRow)null, false);
            dlg.ShowDialog();
        }

        /// <summary>
        /// Вызывает форму редактирования трека.
        /// </summary>
        private void bbiEdit_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            Edit();
        }

        private void gvDS_DoubleClick(object sender, EventArgs e)
        {
            Edit();
        }

        /// <summary>
        /// Вызывает форму редактирования трека
        /// </summary>
        private void Edit()
        {
            // GetDataRow gives null when focus is not on a data row, for example on the new-item
            // row.
            dsSOLBEFEN.ТрекиRow rowTrack = gvDS.GetDataRow(gvDS.FocusedRowHandle) as dsSOLBEFEN.ТрекиRow;

            if (rowTrack == null)
            {
                XtraMessageBox.Show("Выберите трек, который хотите отредактировать!", "", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }

            dlgTrackEditor dlg = new dlgTrackEditor(this, rowTrack, false);
            dlg.ShowDialog();
        }

        /// <summary>
        /// Удаление трека.
        /// </summary>
        private void bbiDelete_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            // Deletion only marks the rows in dt_tracks; the database changes on Save.
            if (gvDS.SelectedRowsCount == 0)
            {
                XtraMessageBox.Show("Выберите трек(и), который(ые) хотите удалить!", "", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }

            bool plans = false;
            // One query per selected track; the loop stops at the first track used in a plan,
            // since a single hit is enough to show the warning.
            foreach (var index in gvDS.GetSelectedRows())
            {
                dsSOLBEFEN.ТрекиRow rowTrack = gvDS.GetDataRow(index) as dsSOLBEFEN.ТрекиRow;
                if (rowTrack != null)
                {
                    if (Global.GetValueIsDBNull(Global.ExecuteScalar("SELECT Count(Код) FROM ПланыСтроки_Треки WHERE КодТрека = " + rowTrack.Код.ToString())) > 0)
                    {
                        plans = true;
                        break;
                    }
                }
            }

            if (XtraMessageBox.Show("Вы действительно хотите удалить выбранные треки?" + (plans ? "\r\nВНИМАНИЕ! Один или несколько из выбранных треков использованы в учебных планах, в случае удаления треков ссылки на них будут тоже удалены!" : ""), "Подтвердите операцию", MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.Yes)
                gvDS.DeleteSelectedRows();
        }

        /// <summary>
        /// Распознание ошибки ввода при добавлении и обновлении строки.
        /// </summary>
        private void gvDS_ValidateRow(object sender, ValidateRowEventArgs e)
        {
            // Checks run in order and report only the first failure: empty name, then a repeated
            // name, then a missing programme.
            dsSOLBEFEN.ТрекиRow rowTrack = gvDS.GetDataRow(e.RowHandle) as dsSOLBEFEN.ТрекиRow;

            if (rowTrack == null)
                return;

            // A name that is only spaces counts as empty after STrim.
            if (rowTrack.IsНаименованиеNull() || rowTrack.Наименование.STrim() == "")
            {
                e.Valid = false;
                e.ErrorText = "Наименование трека не может быть пустым!\r\n";
                return;
            }
            else if (!CheckUnique(rowTrack))
            {
                e.Valid = false;
                e.ErrorText = "Трек с указанным наименованием уже имеется в базе!\r\n";
                return;
            }
            else if (rowTrack.IsКодООПNull())
            {
                e.Valid = false;
                e.ErrorText = "У трека не указана образовательная программа!\r\n";
            }
        }

        /// <summary>
        /// Проверка введенного трека на уникальность
        /// </summary>
        /// <param name="track">Трек, который необходимо проверить (если null - проверяет все на уникальность)</param>
        /// <returns>False если трек не уникальный (в списке треков существует трек с таким же названием), True в противном случае.</returns>
        private bool CheckUnique(dsSOLBEFEN.ТрекиRow track)
        {
            // Compares the STrim-ed name with every row not deleted, skipping the row with the
            // same Код; existing "Data " against new "Data" gives false.
            foreach (dsSOLBEFEN.ТрекиRow row in dt_tracks)
                if (row.RowState != DataRowState.Deleted)
                    if (track == null || track != null && row.Код != track.Код)
                        if (!row.IsНаименованиеNull() && !track.IsНаименованиеNull() &&
                            track.Наименование.STrim() == row.Наименование.STrim())
                            return false;
            return true;
        }

        /// <summary>
        /// Сохранение изменений в таблице.
        /// </summary>
        private void bbiSave_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            Save(false);
        }

        /// <summary>
        /// Сохранение изменений в базе данных.
        /// </summary>
        /// <param name="ask_user">При сохранении ставил ли вопрос пользователю "Хотите сохранить изменения, нет - делаем rollback".</param>
        public void Save(bool ask_user, string message = "")
        {
            // Nothing to save or ask when neither table holds changes.
            if (dt_tracks.GetChanges() == null && dt_trackFilter.GetChanges() == null)
                return;

            if (message == "")
                message = "В списке треков есть незафиксированные изменения! Сохранить их перед выходом? Иначе несохраненные данные будут потеряны!";
            // With ask_user false the data is saved without a question; a No answer discards all
            // pending edits of both tables.
            if (!ask_user || XtraMessageBox.Show(message, "Внимание!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) == DialogResult.Yes)
            {
                string result = "";
                // All four calls share one transaction, so a failure in any of them rolls back the
                // others.
                SqlTransaction tran = Global.cnn.BeginTransaction();
                try
                {
                    // Each table is passed twice, once with true and once with false, with the
                    // track calls between the two condition calls; keep this order when changing
                    // the calls.
                    Global.Save(dt_trackFilter, ref result, true, Global.cnn, tran);
                    Global.Save(dt_tracks, ref result, true, Global.cnn, tran);
                    Global.Save(dt_tracks, ref result, false, Global.cnn, tran);
                    Global.Save(dt_trackFilter, ref result, false, Global.cnn, tran);
                    tran.Commit();

                    XtraMessageBox.Show("Информация успешно сохранена", "Результат выполнения", MessageBoxButtons.OK, MessageBoxIcon.Information);
                }
                catch (Exception ex)
                {
                    XtraMessageBox.Show("Произошла ошибка при сохранении:\r\n" + ex.Message + "\r\nБудет произведен откат всех изменений!", "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error);
                    // After rollback the in-memory tables are reverted too, so the grids match the
                    // database again.
                    tran.Rollback();
                    RejectChanges();
                }
            }
            else
                RejectChanges();
        }

        /// <summary>
        /// Отклонение всех изменений.
        /// </summary>
        private void RejectChanges()
        {
            dt_tracks.RejectChanges();
            dt_trackFilter.RejectChanges();
        }

        /// <summary>
        /// Сохраняет данные при закрытии контрола или запрашивает данные
        /// если они не сохранены.
        /// </summary>
        private void ucTracks_VisibleChanged(object sender, EventArgs e)
        {
            // The control can be hidden before FillData has created the tables.
            if (dt_tracks == null)
                return;

            // Leaving the control triggers the save question with the default message.
            if (!this.Visible)
                Save(true);
        }

        /// <summary>
        /// Указывает ОП, за которыми закреплены выбранные треки.
        /// </summary>
        private void bbiSetOOPtoSelected_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            if (gvDS.SelectedRowsCount == 0)
            {
                XtraMessageBox.Show("Выберите треки, у которых хотите указать ОП", "", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }

            // Mode 1 opens the editor for choosing a programme for the selected tracks.
            dlgTrackEditor dlg = new dlgTrackEditor(this, 1);
            if (dlg.ShowDialog() != DialogResult.OK)
                return;
            dsSOLBEFEN.ООПRow row = dlg.SelectedOOP;
            if (row == null)
                return;
            // For a Бакалавр programme with ТипГОСа 3.75 the chosen profile is stored instead,
            // matching the lookup view that lists only profiles for that kind.
            if (row.Квалификация == (int)Квалификация.Бакалавр && row.ТипГОСа == 3.75 )
                row = dlg.SelectedProfile;
            if (row == null)
                return;

            foreach (var index in gvDS.GetSelectedRows())
            {
                dsSOLBEFEN.ТрекиRow rowTrack = gvDS.GetDataRow(index) as dsSOLBEFEN.ТрекиRow;
                if (rowTrack == null)
                    continue;
                // The new code stays a pending change until Save.
                rowTrack.КодООП = row.Код;
            }
        }

        /// <summary>
        /// Указывает кафедры, в которых закреплены выбранные треки.
        /// </summary>
        private void bbiSetKafToSelected_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            if (gvDS.SelectedRowsCount == 0)
            {
                XtraMessageBox.Show("Выберите треки, у которых хотите указать кафедру", "", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }

            // Mode 2 opens the editor for choosing a department.
            dlgTrackEditor dlg = new dlgTrackEditor(this, 2);
            if (dlg.ShowDialog() != DialogResult.OK)
                return;
            dsSOLBEFEN.КафедрыRow row = dlg.SelectedKaf;
            if (row == null)
                return;

            foreach (var index in gvDS.GetSelectedRows())
            {
                dsSOLBEFEN.ТрекиRow rowTrack = gvDS.GetDataRow(index) as dsSOLBEFEN.ТрекиRow;
                if (rowTrack == null)
                    continue;
                rowTrack.КодКафедры = row.Код;
            }
        }

        /// <summary>
        /// Обновляет фильтр при смене текущей (в фокусе) записи.
        /// </summary>
        private void gvDS_FocusedRowChanged(object sender, FocusedRowChangedEventArgs e)
        {
            // A null row (no data row focused) resets the condition grid to the Id 0 filter.
            dsSOLBEFEN.ТрекиRow rowTrack = gvDS.GetDataRow(e.FocusedRowHandle) as dsSOLBEFEN.ТрекиRow;
            if (rowTrack == null)
            {
                gvFilter.ActiveFilterString = "Id = 0";
                gvFilter.RefreshData();
                return;
            }
            // Conditions of the focused track are matched by TrackId against its Код.
            gvFilter.ActiveFilterString = "TrackId = " + rowTrack.Код.ToString();
            gvFilter.RefreshData();
        }

        /// <summary>
        /// Добавляет новое условие.
        /// </summary>
        private void bbiAddFilter_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            dsSOLBEFEN.ТрекиRow rowTrack = gvDS.GetDataRow(gvDS.FocusedRowHandle) as dsSOLBEFEN.ТрекиRow;
            if (rowTrack == null)
                return;
            // A null condition row makes the dialog create a new condition for the focused track.
            dlgFilterEditor dlg = new dlgFilterEditor(this, rowTrack, null);
            if (dlg.ShowDialog() == DialogResult.OK)
            {
                // Refresh makes a row added or changed by the dialog appear under the current
                // filter.
                gvFilter.RefreshData();
            }
        }

        /// <summary>
        /// Редактирует текущее условие.
        /// </summary>
        private void bbiEditFilter_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            dsSOLBEFEN.ТрекиRow rowTrack = gvDS.GetDataRow(gvDS.FocusedRowHandle) as dsSOLBEFEN.ТрекиRow;
            if (rowTrack == null)
                return;
            if (gvFilter.SelectedRowsCount == 0)
            {
                MessageBox.Show("Выберите запись для редактирования!", "Отмена",
                            MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }
            // Only the first selected condition is edited when several are selected.
            dlgFilterEditor dlg = new dlgFilterEditor(this, rowTrack, gvFilter.GetDataRow(gvFilter.GetSelectedRows()[0]) 
                as dsSOLBEFEN.plTrackFilterRow);
            if (dlg.ShowDialog() == DialogResult.OK)
            {
                gvFilter.RefreshData();
            }
        }

        /// <summary>
        /// Удаляет условие.
        /// </summary>
        private void bbiDeleteFilter_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            // Removal marks condition rows in dt_trackFilter; the database changes on Save.
            if (MessageBox.Show("Вы уверены, что хотите удалить выбранные условия?",
                "Запрос", MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.Yes)
                gvFilter.DeleteSelectedRows();
        }

        #endregion Обработка событий
    }
}
