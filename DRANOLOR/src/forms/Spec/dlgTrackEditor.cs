/*
 * Opens an editing dialog over data tables owned by a ucTracks control, in one of three modes.
 * With the (Tracks, track, readOnly) constructor, selection_mode stays 0 and the dialog edits a
 * whole track row; a null track means a new row is created on save. With the (Tracks, opt)
 * constructor, only the programme or the department picker is left visible, and the caller reads
 * SelectedOOP, SelectedProfile or SelectedKaf afterwards. The Load handler binds the pickers,
 * copies an existing track into the controls and then applies read-only tuning. Pressing OK runs
 * SaveTrack from FormClosing, and a failed check keeps the dialog open.
 */
using System;
using System.Data;
using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.XtraEditors;
using DevExpress.XtraEditors.DXErrorProvider;
using DevExpress.XtraGrid.Views.BandedGrid;
using SOLBEFEN;
using DRANOLOR.ucontrols.Spec;
using static SOLBEFEN.Global;

namespace DRANOLOR.forms.Spec
{
    public partial class dlgTrackEditor : DevExpress.XtraEditors.XtraForm
    {
        /// <summary>
        /// Owner of every data table used here; all DT_* properties read through it.
        /// </summary>
        ucTracks Tracks;
        /// <summary>
        /// Row being edited; null for a new track and in the picker modes, and replaced by a fresh
        /// row once SaveTrack creates one.
        /// </summary>
        private dsSOLBEFEN.ТрекиRow track;       
        /// <summary>
        /// 0 edits a track, 1 picks a programme, 2 picks a department; the first constructor leaves
        /// it at the default 0.
        /// </summary>
        private int selection_mode;


        /// <summary>
        /// Конструктор формы для редактирования данных конкретного трека
        /// </summary>
        /// <param name="Tracks"></param>
        /// <param name="track"></param>
        public dlgTrackEditor(DRANOLOR.ucontrols.Spec.ucTracks Tracks, dsSOLBEFEN.ТрекиRow track, bool readOnly = false)
        {
            InitializeComponent();
            this.Tracks = Tracks;
            this.track = track;
            // Only stored here; it takes effect when Load calls GUI_Tuning.
            this.readOnly = readOnly;
        }

        /// <summary>
        /// Настройка GUI при работе с формой только для чтения
        /// </summary>
        private void GUI_Tuning()
        {
            // Runs at the end of Load, after the controls have been filled, so locking them does
            // not interfere with loading values.
            if (readOnly)
            {
                // Hiding the strip removes the add, edit and delete buttons for filter conditions.
                toolStrip1.Visible = false;
                
                txtName.ReadOnly = true;
                txtJobs.ReadOnly = true;
                txtWorkSphere.ReadOnly = true;
                txtNIR.ReadOnly = true;
                txtKnowledge.ReadOnly = true;
                txtFunction.ReadOnly = true;
                txtCareere.ReadOnly = true;
                txtMoney.ReadOnly = true;
                numStud.ReadOnly = true;
                // Lookups are disabled rather than made read-only, so their EditValueChanged
                // handlers never fire from user input.
                lookLeader.Enabled = false;
                lookOOP.Enabled = false;
                lookKaf.Enabled = false;

            }
        }

        /// <summary>
        /// Конструктор формы для валидации и редактирования параметров,
        /// связанных с ООП или кафедрами
        /// </summary>
        /// <param name="Tracks"></param>
        /// <param name="opt">Параметр, определяющий режим редактирования    
        ///  - 0 = редактирование трека;
        ///  - 1 = выбор по ОП;
        ///  - 2 = выбор по кафедре
        /// </param>
        public dlgTrackEditor(DRANOLOR.ucontrols.Spec.ucTracks Tracks, int opt)
        {
            InitializeComponent();
            this.Tracks = Tracks;
            // track stays null in this mode, so Load skips the data-loading branch and the filter
            // grid is never bound.
            selection_mode = opt;
            // Скрываем все элементы управления
            grName.Visible = false;
            grWorkSphere.Visible = false;
            grFunc.Visible = false;
            grJobs.Visible = false;
            grKnown.Visible = false;
            grMoney.Visible = false;
            grCareere.Visible = false;
            grStudents.Visible = false;
            grNIR.Visible = false;
            grLeader.Visible = false;
            pTrackFilter.Visible = false;

            // Устанавливаем размеры компонент
            int i = 0;
            // Row 4 holds grOOP and grKaf, so every other row of tlpMain is squeezed to zero
            // height.
            foreach(RowStyle r in tlpMain.RowStyles)
            {
                if (i != 4)
                {
                    r.SizeType = SizeType.Absolute;
                    r.Height = 0;
                }
                i++;
            }
            i = 0;
            foreach(ColumnStyle c in tlpMain.ColumnStyles)
            {
                // Keeps column 0 (grOOP) for opt 1 and column 1 (grKaf) for any other value,
                // giving the rest zero width.
                if (i != (opt == 1 ? 0 : 1))
                {
                    c.SizeType = SizeType.Absolute;
                    c.Width = 0;
                }
                i++;
            }
            if (opt == 1)
            {
                this.Text = "Укажите ОП для выбранных треков";
                grKaf.Visible = false;
            }
            else if (opt == 2)
            {                
                 this.Text = "Укажите кафедру для выбранных треков";
                grOOP.Visible = false;
            }

            // Размеры окна подбираем так, чтобы не было видно основной панели
            panel1.Width = 381;
            // The fixed size fits the single remaining row plus the button row.
            this.Height = 176;
            this.Width = 400;
        }


        #region Свойства

        /// <summary>
        /// Each DT_* property falls back to a new empty table when Tracks is null, so every lookup
        /// then finds nothing and each access yields a different empty table.
        /// </summary>
        dsSOLBEFEN.ТрекиDataTable DT_Tracks
        {
            get { return Tracks != null ? Tracks.dt_tracks : new dsSOLBEFEN.ТрекиDataTable(); } 
        }

        dsSOLBEFEN.plTrackFilterDataTable DT_TracksFilter
        {
            get { return Tracks != null ? Tracks.dt_trackFilter : new dsSOLBEFEN.plTrackFilterDataTable(); }
        }

        dsSOLBEFEN.ООПDataTable DT_OOP
        { 
            get { return Tracks != null ? Tracks.dt_oop : new dsSOLBEFEN.ООПDataTable(); }
        }        

        dsSOLBEFEN.КафедрыDataTable DT_Kaf
        {
            get { return Tracks != null ? Tracks.dt_kaf : new dsSOLBEFEN.КафедрыDataTable(); }
        }

        dsSOLBEFEN.ДолжностныеЛицаDataTable DT_Persons
        {
            get { return Tracks != null ? Tracks.dt_pers : new dsSOLBEFEN.ДолжностныеЛицаDataTable(); }
        }        

        /// <summary>
        /// ООП (шифр), выбранная в процессе редактирования
        /// </summary>
        public dsSOLBEFEN.ООПRow SelectedOOP
        {
            get
            {
                // A null EditValue gives null; otherwise the key is looked up in the programme
                // table, and a key missing there also gives null.
                if (lookOOP.EditValue == null)
                    return null;
                else
                    return DT_OOP.FindByКод((int)lookOOP.EditValue.GetValueIsDBNull());
            }
        }

        /// <summary>
        /// Профиль (научная специальность), выбранная в процессе редактирования
        /// </summary>
        public dsSOLBEFEN.ООПRow SelectedProfile
        {
            get
            {
                // Profiles are programme rows too, so this looks up the same table as SelectedOOP.
                if (lookProfile.EditValue == null)
                    return null;
                else
                    return DT_OOP.FindByКод((int)lookProfile.EditValue.GetValueIsDBNull());
            }
        }

        /// <summary>
        /// Кафедра, выбранная в процессе редактирования
        /// </summary>
        public dsSOLBEFEN.КафедрыRow SelectedKaf
        {
            get
            {
                if (lookKaf.EditValue == null)
                    return null;
                else
                    return DT_Kaf.FindByКод((int)lookKaf.EditValue.GetValueIsDBNull());
            }
        }

        /// <summary>
        /// Руководитель трека
        /// </summary>
        public dsSOLBEFEN.ДолжностныеЛицаRow Leader
        {
            get
            {
                // Same pattern as the other Selected properties, but against the staff table.
                if (lookLeader.EditValue == null)
                    return null;
                else
                    return DT_Persons.FindByКод((int)lookLeader.EditValue.GetValueIsDBNull());
            }
        }

        /// <summary>
        /// Режим редактирования (только чтение - true, редактирование - false)
        /// </summary>
        bool readOnly { get; set; }

        #endregion Свойства

        #region Обработчики этапов жизненного цикла формы

        /// <summary>
        /// Fires after either constructor; in picker modes track is null, so only the bindings are
        /// set up.
        /// </summary>
        private void dlgTrackEditor_Load(object sender, EventArgs e)
        {
            // Настройка элементов управления
            lookOOP.Properties.DataSource = new DataView(DT_OOP, 
                "ISNULL(Используется, 0) = 1 And КодРодительскогоООП is null", 
                "Шифр ASC", DataViewRowState.CurrentRows);
            // Display shows the code while the stored value is the integer key that SaveTrack
            // casts to int.
            lookOOP.Properties.DisplayMember = "Шифр";
            lookOOP.Properties.ValueMember = "Код";

            lookKaf.Properties.DataSource = DT_Kaf;
            lookKaf.Properties.DisplayMember = "Номер";
            lookKaf.Properties.ValueMember = "Код";

            lookLeader.Properties.DataSource = DT_Persons;
            lookLeader.Properties.DisplayMember = "ФИО";
            lookLeader.Properties.ValueMember = "Код";

            // Загрузка данных

            if (track != null)
            {
                // Данные по треку
                txtName.Text = track.IsНаименованиеNull() ? "" : track.Наименование;
                txtWorkSphere.Text = track.IsСферыДеятельностиNull() ? "" : track.СферыДеятельности;
                txtJobs.Text = track.IsДолжностиNull() ? "" : track.Должности;
                txtMoney.Text = track.IsЗарплатаNull() ? "" : track.Зарплата;
                txtFunction.Text = track.IsФункцииNull() ? "" : track.Функции;
                txtKnowledge.Text = track.IsЗнанияNull() ? "" : track.Знания;
                txtCareere.Text = track.IsКарьераNull() ? "" : track.Карьера;
                txtNIR.Text = track.IsНИРNull() ? "" : track.НИР;
                numStud.Value = track.IsМаксСтудентовNull() ? 0 : track.МаксСтудентов;

                // ООП
                if (!track.IsКодООПNull())
                {
                    // A programme with a parent is a specialty, so it is split into the parent in
                    // lookOOP and the child in lookProfile.
                    dsSOLBEFEN.ООПRow oop = DT_OOP.FindByКод(track.КодООП);
                    if (oop != null)
                    {
                        if (oop.IsКодРодительскогоООПNull())
                        {                            
                                // Setting EditValue raises lookOOP_EditValueChanged, which fills
                                // the name, type and document boxes.
                                lookOOP.EditValue = track.КодООП;
                        }
                        else
                        {
                            // Если выбраны данные по научной специальности                            
                            dsSOLBEFEN.ООПRow parent = DT_OOP.FindByКод(oop.КодРодительскогоООП);
                            if (parent != null)
                            {
                                // The parent is assigned before the profile so its change handler
                                // has already rebuilt the profile list when the profile value
                                // arrives.
                                lookOOP.EditValue = parent.Код;
                            }
                                // Assigned even when the parent row is missing, so the track's own
                                // key is kept for the next save.
                                lookProfile.EditValue = track.КодООП;
                        }
                    }
                    else
                    {
                        // A key with no matching programme row leaves both pickers empty.
                        lookOOP.EditValue = null;
                        lookProfile.EditValue = null;
                    }
                }

                // Кафедра
                if (!track.IsКодКафедрыNull())
                {
                    lookKaf.EditValue = track.КодКафедры;
                }

                // Руководитель
                if (!track.IsКодДолжЛицаNull())
                {
                    lookLeader.EditValue = track.КодДолжЛица;
                }

                // The whole condition table is bound and narrowed by a grid filter to rows whose
                // TrackId is this track's key, e.g. key 15 gives "TrackId = 15".
                gcFilter.DataSource = DT_TracksFilter;
                gvFilter.ActiveFilterString = "TrackId = " + (track?.Код ?? 0);
            }

            // Must come last so the loaded values are in place before the controls are locked.
            GUI_Tuning();
        }

        /// <summary>
        /// Also fires when Load assigns a value, so it covers both user choice and initial display.
        /// </summary>
        private void lookOOP_EditValueChanged(object sender, EventArgs e)
        {
            if (lookOOP.EditValue == null)
            {
                txtNameOOP.Text = "";
                txtTypeOOP.Text = "";
                txtDocNum.Text = "";
                txtDocDate.Text = "";
                // Clearing the programme hides the profile picker, shows the name box again and
                // drops any profile.
                scOOP.Panel1Collapsed = true;
                scOOP.Panel2Collapsed = false;
                lookProfile.EditValue = null;
                return;
            }
            dsSOLBEFEN.ООПRow oop = SelectedOOP;
            if (oop != null)
            {
                if (!oop.IsНазваниеNull())
                {
                    txtNameOOP.Text = oop.Название;
                }
                // Read by column name, so a DBNull type becomes an empty string.
                txtTypeOOP.Text = oop["Type"].ToString();
                // Document number and date boxes are only overwritten when the row has a value.
                if (!oop.IsНомерДокументаNull())
                {
                    txtDocNum.Text = oop.НомерДокумента;
                }
                if (!oop.IsДатаДокументаNull())
                {
                    txtDocDate.Text = oop.ДатаДокумента.ToShortDateString();
                }

                // For this combination of qualification and standard type the profile picker
                // replaces the name box; for any other programme the profile is cleared.
                if (oop.Квалификация == 7 && oop.ТипГОСа == 3.75)
                {
                    // Если выбрана группа научных специальностей,
                    // то в списке выбора профиля отображаем только научные специальности,
                    // иначе убираем этот элемент
                    scOOP.Panel1Collapsed = false;
                    scOOP.Panel2Collapsed = true;
                    // A profile that is not a child of this programme is dropped.
                    dsSOLBEFEN.ООПRow current = SelectedProfile;
                    // Checked before the list is rebuilt so the OR clause below only keeps a
                    // profile that belongs to this programme.
                    if (current != null && (current.IsКодРодительскогоООПNull() || current.КодРодительскогоООП != oop.Код))
                        lookProfile.EditValue = null;
                    // The list holds the active child specialties of this programme, plus the
                    // currently selected profile even if it is inactive, so
                    // the editor can still display its value.
                    lookProfile.Properties.DataSource = new DataView(DT_OOP,
                        "(ISNULL(Используется, 0) = 1 And КодРодительскогоООП = " + oop.Код.ToString() + ")" +
                        (lookProfile.EditValue != null ?
                            " OR Код = " + ((int)lookProfile.EditValue.GetValueIsDBNull()).ToString() :
                            ""),
                        "Шифр ASC", DataViewRowState.CurrentRows);
                    // Display uses LongName while the value stays the integer key used by
                    // SaveTrack.
                    lookProfile.Properties.DisplayMember = "LongName";
                    lookProfile.Properties.ValueMember = "Код";
                    dsSOLBEFEN.ООПRow profile = SelectedProfile;
                }
                else
                {
                    // Any other programme has no profile, so a previous choice is discarded.
                    scOOP.Panel1Collapsed = true;
                    scOOP.Panel2Collapsed = false;
                    lookProfile.EditValue = null;
                }


            }
        }

        /// <summary>
        /// Shows the chosen department's name below the number picker.
        /// </summary>
        private void lookKaf_EditValueChanged(object sender, EventArgs e)
        {
            if (lookKaf.EditValue == null)
            {
                txtKaf.Text = "";
                return;
            }
            dsSOLBEFEN.КафедрыRow kaf = SelectedKaf;
            // A missing row or null name leaves the previous text in place.
            if (kaf != null && !kaf.IsНазваниеNull())
            {
                txtKaf.Text = kaf.Название;
            }
        }

        private void lookLeader_EditValueChanged(object sender, EventArgs e)
        {
            if (lookLeader.EditValue == null)
            {
                txtPost.Text = "";
                txtEMail.Text = "";
                txtUrl.Text = "";
                return;
            }
            // Fills post, e-mail and link from the chosen staff row.
            dsSOLBEFEN.ДолжностныеЛицаRow leader = Leader;
            if (leader != null)
            {
                txtPost.Text = leader.Должность;
                // Null e-mail and link are written back into the shared row as empty strings, so
                // the row itself is changed before display.
                if (leader.IsEMailNull())
                    leader.EMail = "";
                if (leader.IsUrlNull())
                    leader.Url = "";
                txtEMail.Text = leader.EMail;
                txtUrl.Text = leader.Url;
            }
        }       

        #endregion Обработчики этапов жизненного цикла формы

        #region Сохранение и проверка данных

        /// <summary>
        /// Only an OK close is checked; Cancel or the window close box skip SaveTrack entirely.
        /// </summary>
        private void dlgTrackEditor_FormClosing(object sender, FormClosingEventArgs e)
        {
            // Cancelling the close keeps the dialog open with the user's input after a warning
            // from SaveTrack.
            if (DialogResult == DialogResult.OK && !SaveTrack())
                e.Cancel = true;           
        }

        /// <summary>
        /// Сохранение трека
        /// </summary>
        /// <returns>true - трек успешно сохранен</returns>
        bool SaveTrack()
        {

            // A programme is required when editing a track and when picking a programme; the
            // department picker mode skips this check.
            if (lookOOP.EditValue == null)
                if (selection_mode == 1 || selection_mode == 0)
                {
                    XtraMessageBox.Show("Не указана образовательная программа! Укажите ОП или отмените операцию", "", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                    return false;
                }

            dsSOLBEFEN.ООПRow oop = SelectedOOP;
            if (selection_mode == 1 || selection_mode == 0)
            {
                if (oop != null)
                {
                    // For the programme kind that shows the profile picker, a specialty must also
                    // be chosen before saving.
                    if (oop.Квалификация == 7 && oop.ТипГОСа == 3.75 && lookProfile.EditValue == null)
                    {
                        XtraMessageBox.Show("Не указана научная специальность! Укажите научную специальность или отмените операцию", "", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                        return false;
                    }
                }
            }

            // Department is required only in the department picker mode; a track may be saved
            // without one.
            if (lookKaf.EditValue == null && selection_mode == 2)
            {
                XtraMessageBox.Show("Не указана кафедра! Укажите кафедру или отмените операцию", "", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return false;
            }

            // Picker modes end after validation and return true without touching any row; the
            // caller reads the Selected properties.
            if (selection_mode == 0)
            {
                // Names are compared after STrim, so an input that STrim reduces to empty is
                // rejected.
                if (txtName.Text.STrim() == "")
                {
                    XtraMessageBox.Show("Наименование трека не может быть пустым! Укажите наименование трека или отмените операцию", "", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                    return false;
                }
                // Uniqueness check over all non-deleted rows except the one being edited; both
                // sides go through STrim, and the comparison is an exact string match.
                foreach (dsSOLBEFEN.ТрекиRow row in DT_Tracks)
                {
                    if (row.RowState != DataRowState.Deleted)
                    {
                        if (track == null || (track != null && row.Код != track.Код))
                        {
                            if (!row.IsНаименованиеNull() && txtName.Text.STrim() == row.Наименование.STrim())
                            {
                                XtraMessageBox.Show("Трек с указанным наименованием уже имеется в базе! Укажите другое наименование или отмените операцию", "", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                                return false;
                            }
                        }
                    }
                }
                // A new row is created only after every check passes, so a failed save leaves no
                // partial row behind.
                if (track == null)
                {
                    // При выборе пункта меню "Новая запись"
                    track = DT_Tracks.NewТрекиRow();
                }

                track.Наименование = txtName.Text.STrim();
                track.СферыДеятельности = txtWorkSphere.Text.STrim();
                track.Должности = txtJobs.Text.STrim();
                track.Зарплата = txtMoney.Text.STrim();
                track.Функции = txtFunction.Text.STrim();
                track.Знания = txtKnowledge.Text.STrim();
                track.Карьера = txtCareere.Text.STrim();
                track.НИР = txtNIR.Text.STrim();
                // numStud is capped at 9999 in the designer, so the cast to int cannot overflow.
                track.МаксСтудентов = (int)numStud.Value;

                // A chosen profile wins over the programme, because the profile row is the more
                // specific programme key; Load reverses this split when reopening.
                if (lookProfile.EditValue != null)
                {
                    track.КодООП = (int)lookProfile.EditValue;
                }
                else if (lookOOP.EditValue != null)
                {
                    track.КодООП = (int)lookOOP.EditValue;
                }
                else
                {
                    track.SetКодООПNull();
                }

                if (lookKaf.EditValue != null)
                {
                    track.КодКафедры = (int)lookKaf.EditValue;
                }
                else
                {
                    track.SetКодКафедрыNull();
                }

                if (lookLeader.EditValue != null)
                {
                    track.КодДолжЛица = (int)lookLeader.EditValue;
                }
                else
                {
                    track.SetКодДолжЛицаNull();
                }

                // A freshly created row is still detached; adding it to the table gives it its
                // key, which the filter grid and conditions then use.
                if (track.RowState == DataRowState.Detached)
                {
                    DT_Tracks.AddТрекиRow(track);
                }
            }
            return true;
        }

        /// <summary>
        /// Проверяем, что трек сохранен перед обработкой связанных данных  (фильтрацией)
        /// </summary>
        /// <returns></returns>
        private bool CheckData()
        {
            // Conditions refer to the track's key, so a new track must be saved into the table
            // first.
            if (track == null)
            {
                if(MessageBox.Show("Перед добавлением условий нужно применить изменения по текущему треку. Применить?", "Запрос",
                    MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.Yes)
                {
                    // On success track is no longer null, so the grid is bound and filtered by the
                    // new key exactly as Load does for an existing track.
                    if (SaveTrack())
                    {
                        gcFilter.DataSource = DT_TracksFilter;
                        gvFilter.ActiveFilterString = "TrackId = " + (track?.Код ?? 0);
                        return true;
                    }
                }
                // Reached when the user declines or a validation in SaveTrack fails; the caller
                // then aborts its action.
                return false;
            }
            return true;
        }

        #endregion Сохранение и проверка данных

        /// <summary>
        /// Добавление условия для трека
        /// </summary>
        private void tsbAddFilterRow_Click(object sender, EventArgs e)
        {
            if (!CheckData())
                return;

            // A null condition row tells the filter editor to create a new condition for this
            // track.
            var form = new forms._Spec.dlgFilterEditor(Tracks, track, null);
            if (form.ShowDialog() == DialogResult.OK)
            {
                // The editor writes to the shared condition table, so refreshing the view is
                // enough to show the change.
                gvFilter.RefreshData();
            }
        }

        /// <summary>
        /// Изменение условия для трека
        /// </summary>
        private void tsbEditFilterRow_Click(object sender, EventArgs e)
        {
            if (!CheckData())
                return;

            // Multi-select is enabled on the view, but only the first selected row is passed to
            // the editor.
            if(gvFilter.SelectedRowsCount == 0)
            {
                MessageBox.Show("Выберите запись для редактирования!", "Отмена", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }

            var form = new forms._Spec.dlgFilterEditor(Tracks, track, 
                (dsSOLBEFEN.plTrackFilterRow)gvFilter.GetDataRow(gvFilter.GetSelectedRows()[0]));
            if (form.ShowDialog() == DialogResult.OK)
            {
                gvFilter.RefreshData();
            }
        }

        /// <summary>
        /// Удаление условий для трека
        /// </summary>
        private void tsbDelFilterRow_Click(object sender, EventArgs e)
        {
            // No CheckData here; with an unsaved track the grid is unbound, so there is nothing
            // selected to delete.
            if (MessageBox.Show("Вы уверены, что хотите удалить выбранные условия?", "Запрос",
                MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.Yes)
            {
                // Removes every selected row from the underlying condition table after the user
                // confirms.
                gvFilter.DeleteSelectedRows();
            }
        }
    }
}
