/*
 * Edits one row of the kinds-of-work table in ws.plds in a modal dialog, or, when fk is set, a
 * form of assessment kept in the same table. The constructor builds the type list with
 * SetTypeWork, loads the row into the controls with FillData, and then locks controls for
 * restricted rows. When the dialog closes with OK, frmAddWork_FormClosing checks required fields
 * and uniqueness and writes the controls back into the row. For a new row it also gives out a code
 * and adds the row to the table. Cancel leaves the row as it was.
 */
using System;
using System.Linq;
using System.Windows.Forms;
using System.Data;
using SOLBEFEN;

namespace DRANOLOR
{
    /// <summary>
    /// Форма для добавления и редактирования видов работ
    /// </summary>
    public partial class frmAddWork : DevExpress.XtraEditors.XtraForm
    {
        /// <summary>
        /// Set once in the constructor; chooses between assessment mode and kinds-of-work mode for
        /// every method below.
        /// </summary>
        private bool fk;

        private clsWorkSpace ws;

        /// <summary>
        /// Row being edited; null means add mode until FormClosing creates a detached row.
        /// </summary>
        private dsSOLBEFEN.СправочникВидыРаботRow work;

        /// <summary>
        /// Конструктор класса
        /// </summary>
        /// <param name="ws">данные из пользовательского интерфейса</param>
        /// <param name="work">вид работ</param>
        /// <param name="fk">признак "Формы контроля"</param>
        public frmAddWork(clsWorkSpace ws, dsSOLBEFEN.СправочникВидыРаботRow work, bool fk)
        {
            InitializeComponent();
            this.Text = ((work == null) ? "Добавить " : "Редактировать ") + (fk ? "форму контроля" : "вид работ");
            this.ws = ws;
            this.work = work;
            this.fk = fk;
            if (fk)
            {
                // Assessment mode hides the 63-pixel-high groupBox1 (see SetTypeWork), so the
                // dialog is made 65 pixels shorter to close the gap.
                this.Height -= 65;
                chkSchool.Checked = false;
                chkSchool.Visible = false;
            }
            // Must run before FillData, which sets cmbType.SelectedValue and so needs the bound
            // list to exist first.
            SetTypeWork(work);
            FillData();
            txtPref.Visible = fk;
            lblPref.Visible = fk;
            // Outside assessment mode the caption is read-only and txtAbbr_TextChanged keeps it
            // equal to the abbreviation.
            txtCaption.ReadOnly = !fk;
            if (work != null)
            {
                // Restricted mode covers editing any form of assessment and the rows with codes
                // 107 and 108. Only the name, and for 108 also the abbreviation, stay editable. In
                // kinds-of-work mode the flag group stays enabled, but its two checkboxes for
                // contact and classroom work are disabled one by one.
                if (fk || work.Код == 108 || work.Код == 107)
                {
                    this.Text += " [ограниченный режим]";
                    cmbType.Enabled = false;
                    groupBox1.Enabled = !fk;
                    chkSchool.Enabled = false;
                    txtAbbr.Enabled = (work.Код != 107);
                    chkNotViewInList.Enabled = false;
                    chkIsAud.Enabled = false;
                    chkIsKontact.Enabled = false;
                }
            }
        }

        /// <summary>
        /// Устанавливает вид работ для типовой формы контроля или для выбранного вида работ
        /// </summary>
        /// <param name="work">вид работ (или null)</param>
        private void SetTypeWork(dsSOLBEFEN.СправочникВидыРаботRow work)
        {
            this.cmbType.DataSource = null;
            DataTable dt = ws.plds.СправочникВидыРабот.Clone();
            foreach (dsSOLBEFEN.СправочникТипаРаботRow type in ws.plds.СправочникТипаРабот)
            {
                // In assessment mode only type 7 is kept. Otherwise a type flagged not to be shown
                // is dropped, unless it is the type of the row being edited, so an existing row
                // can still display its hidden type.
                if ((fk && type.Код != 7) || (!fk && !type.IsОтображатьNull() && (!type.Отображать && (work == null || work.IsКодТипРаботNull() || work.КодТипРабот != type.Код))))
                    continue;
                // Rows are imported into a clone of the works table, whose Код and Название
                // columns are then bound as value and display members.
                dt.ImportRow(type);
            }
            this.cmbType.DataSource = dt;
            this.cmbType.ValueMember = "Код";
            this.cmbType.DisplayMember = "Название";
            // Default choice; FillData replaces it with the row's own type when one is stored.
            this.cmbType.SelectedValue = fk ? 7 : 9;
            cmbType.Enabled = !fk;
            groupBox1.Visible = !fk;
        }

        /// <summary>
        /// Получает код вида работ
        /// </summary>
        /// <returns>код вида работ</returns>
        public int GetTypeWork()
        {
            // Convert.ToInt32 turns a null SelectedValue (nothing selected) into 0.
            return Convert.ToInt32(cmbType.SelectedValue);
        }

        /// <summary>
        /// Заполняет форму информацией о выбранном виде работ
        /// </summary>
        private void FillData()
        {
            if (work == null)
                return;
            // Each field is copied only when non-null, so null columns leave the control at its
            // default.
            if (!work.IsНазваниеNull())
                txtName.Text = work.Название;
            if (!work.IsАббревиатураNull())
                txtAbbr.Text = work.Аббревиатура;
            if (!work.IsПрефиксNull())
                txtPref.Text = work.Префикс;
            if (!work.IsКодТипРаботNull())
                cmbType.SelectedValue = work.КодТипРабот;
            // The flags are loaded only in kinds-of-work mode; assessment mode hides them and
            // never saves them.
            if (!fk)
            {
                if (!work.IsКонтактныйNull())
                    chkIsKontact.Checked = work.Контактный;
                if (!work.IsАудиторныйNull())
                    chkIsAud.Checked = work.Аудиторный;
                if (!work.IsОтображатьNull())
                    chkNotViewInList.Checked = !work.Отображать;
                if (!work.IsHasInterNull())
                    chkHasInter.Checked = work.HasInter;
                if (!work.IsHasDistrNull())
                    chkHasDistr.Checked = work.HasDistr;
                if (!work.IsHasPrPreparingNull())
                    chkHasPrPreparing.Checked = work.HasPrPreparing;
                if (!work.IsНазначениеNull())
                    chkSchool.Checked = (work.Назначение == 1);
            }
            // An empty or null caption falls back to the abbreviation, matching what FormClosing
            // stores for an empty caption.
            if (!work.IsCaptionNull() && work.Caption != "")
                txtCaption.Text = work.Caption;
            else if (!work.IsАббревиатураNull())
                txtCaption.Text = work.Аббревиатура;
        }

        /// <summary>
        /// Сохраняет данные о виде работ, при закрытии формы
        /// </summary>
        /// <param name="sender">форма</param>
        /// <param name="e">события</param>
        private void frmAddWork_FormClosing(object sender, FormClosingEventArgs e)
        {
            if (this.DialogResult== DialogResult.Cancel)
                return;
            // Runs before CheckFill, so an empty caption never fails validation by itself when an
            // abbreviation is given.
            if (txtCaption.Text.Trim() == "")
                txtCaption.Text = txtAbbr.Text;
            if (!CheckFill())
            {
                DevExpress.XtraEditors.XtraMessageBox.Show("Не все обязательные поля заполнены! Пожалуйста, укажите недостающую информацию.", "Внимание!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
                e.Cancel = true;
                return;
            }
            // The row is created before CheckUnique, which returns false for a null row. If
            // validation fails, this detached row is reused on the next OK and is added to the
            // table only at the end.
            if (work == null)
                work = ws.plds.СправочникВидыРабот.NewСправочникВидыРаботRow();
            if (!CheckUnique())
            {
                e.Cancel = true;
                return;
            }
            // Changing the name or abbreviation of a row that already had them clears rpWorksName
            // and rpWorksTypeId, when those columns exist. New rows skip this because their values
            // are still null.
            if ((!work.IsАббревиатураNull() && work.Аббревиатура != txtAbbr.Text.Trim()) || (!work.IsНазваниеNull() && work.Название != txtName.Text.Trim())) {
                if (ws.plds.СправочникВидыРабот.Columns["rpWorksName"] != null) work["rpWorksName"] = DBNull.Value;
                if (ws.plds.СправочникВидыРабот.Columns["rpWorksTypeId"] != null) work["rpWorksTypeId"] = DBNull.Value;
            }
            work.Название = txtName.Text.Trim();
            work.Аббревиатура = txtAbbr.Text.Trim();
            work.Префикс = txtPref.Text.Trim();
            // An empty combo leaves the stored type as it was, although CheckFill already rejects
            // that case.
            if (cmbType.Text != "")
                work.КодТипРабот = Convert.ToInt32(cmbType.SelectedValue);
            if (!fk)
            {
                work.Контактный = chkIsKontact.Checked;
                work.Аудиторный = chkIsAud.Checked;
                work.Отображать = !chkNotViewInList.Checked;
                work.HasInter = chkHasInter.Checked;
                work.HasDistr = chkHasDistr.Checked;
                work.HasPrPreparing = chkHasPrPreparing.Checked;
                work.Назначение = chkSchool.Checked ? 1 : 0;
            }
            work.Caption = txtCaption.Text.Trim();
            if (work.IsNull("Код"))
            {
                // Codes are allocated by range: forms of assessment take MAX(Код) below 49 plus
                // one, kinds of work take MAX(Код) between 101 and 999 plus one. If the range
                // holds no rows, MAX yields DBNull and the new code is the first one of the range
                // (1 for a form of assessment, 101 for a kind of work).
                object maxCode = ws.plds.СправочникВидыРабот.Compute("MAX(Код)", fk ? "Код < 49" : "Код > 100 AND Код < 1000");
                int curCode = (maxCode == DBNull.Value ? (fk ? 0 : 100) : Convert.ToInt32(maxCode)) + 1;
                // Example: with a highest assessment code of 48, curCode is 49 and the row is
                // refused, so assessment codes run 1 to 48. Kinds of work likewise stop at 998.
                if (curCode >= (fk ? 49 : 999))
                {
                    DevExpress.XtraEditors.XtraMessageBox.Show("К сожалению, исчерпан текущий лимит на добавление " + (fk ? "форм контроля (49)" : "видов работ (999)") + "!\r\nВы можете изменить имеющиеся \"ненужные\" " + (fk ? "формы контроля" : "виды работ") + ", либо обратиться за помощью к разработчикам ПО.", "Внимание!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
                    e.Cancel = true;
                    return;
                }
                work.Код = curCode;
            }
            // Only a new row is still detached; an edited row already belongs to the table and
            // must not be added twice.
            if (work.RowState == DataRowState.Detached)    
                ws.plds.СправочникВидыРабот.AddСправочникВидыРаботRow(work);
        }

        /// <summary>
        /// Проверка заполнения всех обязательных полей
        /// </summary>
        /// <returns>признак "Заполнение полей"</returns>
        private bool CheckFill()
        {
            // The prefix is required only in assessment mode, where it is visible.
            return txtName.Text.Trim() != "" && cmbType.Text != "" && txtAbbr.Text.Trim() != "" && txtCaption.Text.Trim() != "" && (txtPref.Text.Trim() != "" || !fk);
        }

        /// <summary>
        /// Проверка уникальности информации о виде работ
        /// </summary>
        /// <returns>признак "Уникальность"</returns>
        private bool CheckUnique()
        {
            if (work == null)
                return false;
            // A new row with no code uses 0, so any row whose code is 0 is left out of the
            // comparison.
            int code = 0;
            if (!work.IsNull("Код"))
                code = work.Код;
            // Select() with no arguments skips deleted rows. Comparisons use exact, case-sensitive
            // equality against the trimmed input.
            foreach (dsSOLBEFEN.СправочникВидыРаботRow w in ws.plds.СправочникВидыРабот.Select()) {
                if (w.Код == code)
                    continue;
                if (!w.IsНазваниеNull() && w.Название == txtName.Text.Trim())
                {
                    DevExpress.XtraEditors.XtraMessageBox.Show("Запись с таким названием уже есть в базе! Измените данные или отмените операцию.", "Внимание!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
                    return false;
                }
                if (!w.IsАббревиатураNull() && w.Аббревиатура == txtAbbr.Text.Trim())
                {
                    DevExpress.XtraEditors.XtraMessageBox.Show("Запись с такой аббревиатурой (сокращением) уже есть в базе! Измените данные или отмените операцию.", "Внимание!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
                    return false;
                }
                // Stored empty prefixes are ignored, so rows without a prefix never clash with an
                // empty input in kinds-of-work mode.
                if (!w.IsПрефиксNull() && w.Префикс != "" && w.Префикс == txtPref.Text.Trim())
                {
                    // Lists the prefixes of all non-deleted rows with a non-empty value, including
                    // the row being edited, so the user can pick a free one.
                    DevExpress.XtraEditors.XtraMessageBox.Show("Форма контроля с таким префиксом уже есть в базе! Измените данные или отмените операцию.\r\nЗанятые значения: \r\n" + String.Join(", ", ws.plds.СправочникВидыРабот.Where(it => it.RowState != DataRowState.Deleted && !String.IsNullOrEmpty(it["Префикс"].ToString())).Select(it => it.Префикс)), "Внимание!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
                    return false;
                }
            }
            return true;
        }

        /// <summary>
        /// Обработка нажатий на клавиатуре за исключением букв и спец. символов
        /// </summary>
        /// <param name="sender">поле</param>
        /// <param name="e">события</param>
        private void txtAbbr_KeyPress(object sender, KeyPressEventArgs e)
        {
            // Letters and control keys such as Backspace pass through; digits, spaces and
            // punctuation are dropped.
            if (!char.IsControl(e.KeyChar) && !char.IsLetter(e.KeyChar))
                e.Handled = true;
        }

        /// <summary>
        /// Обработка нажатий на клавиатуре за исключением букв и спец. символов
        /// </summary>
        /// <param name="sender">поле</param>
        /// <param name="e">события</param>
        private void txtPref_KeyPress(object sender, KeyPressEventArgs e)
        {
            if (!char.IsControl(e.KeyChar) && !char.IsLetter(e.KeyChar))
                e.Handled = true;
        }

        /// <summary>
        /// Keeps the caption equal to the abbreviation whenever the caption cannot be edited, which
        /// outside assessment mode is always.
        /// </summary>
        private void txtAbbr_TextChanged(object sender, EventArgs e)
        {
            if (!txtCaption.Enabled || txtCaption.ReadOnly) {
                txtCaption.Text = txtAbbr.Text;
            }
        }
    }
}
