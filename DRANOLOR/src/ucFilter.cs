/*
 * Collects plan-filter choices (year, plan kind, distance learning, level, form, subdivision,
 * faculty, department, status, contingent flags) and, on each change, packs them into a
 * FilterParam passed to the delegate given to Init. Init must run after construction: it stores
 * the workspace (creating one when null), lays panels out for the normal or mini layout, sets the
 * year and binds the combo boxes to tables of ws.plds. The handlers wired in the constructor all
 * lead to FilterStringChange. Updates marks the next FilterParam as a full update, and
 * _CollapseFilter switches the control between a 27-pixel strip and its expanded height.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using SOLBEFEN;

namespace DRANOLOR
{
    public partial class ucFilter : System.Windows.Forms.UserControl
    {
        /// <summary>
        /// Source of the plds tables bound in SetDataSources; Init replaces a null value with a
        /// newly built workspace before binding.
        /// </summary>
        private clsWorkSpace ws;
        public delegate void Filter(FilterParam fparam);
        /// <summary>
        /// Receives every FilterParam; while null, FilterStringChange builds nothing.
        /// </summary>
        public Filter GetFilterParam;
        /// <summary>
        /// Selects the single-column layout in ControlsLocation and the 260-pixel expanded height
        /// in _CollapseFilter.
        /// </summary>
        private bool mini;
        /// <summary>
        /// One-shot flag: set by Updates, copied into fp.update and cleared only after a
        /// FilterParam has been built.
        /// </summary>
        private bool full_update;
        /// <summary>
        /// Last spin value seen, so the spin editor's absolute value can be turned into a step for
        /// the year.
        /// </summary>
        private int spin_oldv;

        public ucFilter()
        {
            InitializeComponent();
            // Runs after InitializeComponent because the editors must exist before handlers can be
            // attached.
            AddHandles();
        }

        /// <summary>
        /// параметры: mini - малый вид компонета, filt_kaf - список предустановленных подразделений
        /// </summary>
        public void Init(clsWorkSpace ws, Filter FilterDelegate, List<int> filt_kaf = null, bool mini = false, string year = "", bool lock_year = false)
        {
            this.ws = ws;
            GetFilterParam = FilterDelegate;
            this.mini = mini;

            // Placed before SetDataSources, and it depends only on the mini flag just stored.
            ControlsLocation();

            if (ws == null)
            {
                this.ws = new SOLBEFEN.clsWorkSpace(true, 0, 0, "", "", "", false, null);
            }

            // An empty year argument falls back to YearDefault; any other value goes through
            // YearCorrect first.
            txtUchYearEdit.Text = year != "" ? SOLBEFEN.Global.YearCorrect(year) : SOLBEFEN.Global.YearDefault;

            // Runs after the null check, so ws.plds is read from a non-null workspace.
            SetDataSources(filt_kaf);
        }

        private void AddHandles()
        {
            // chkUchYear also keeps its designer handler, which enables or disables the year
            // editors.
            chkUchYear.CheckedChanged += FilterStringChange;
            chkDistF.CheckedChanged += FilterStringChange;
            editIndiv.EditValueChanged += FilterStringChange;
            editLevel.EditValueChanged += FilterStringChange;
            editFO.EditValueChanged += FilterStringChange;
            editFilial.EditValueChanged += FilterStringChange;
            editFacultet.EditValueChanged += FilterStringChange;
            editKaf.EditValueChanged += FilterStringChange;
            editStatus.EditValueChanged += FilterStringChange;
            chkWithoutCont_Pl.CheckedChanged += FilterStringChange;
            chkWithoutCont_Dek.CheckedChanged += FilterStringChange;
        }

        private void picRefresh_Click(object sender, EventArgs e)
        {
            Updates();
        }

        public void Updates()
        {
            full_update = true;
            // A null sender skips the highlighting block and only rebuilds and sends the
            // parameters.
            FilterStringChange(null, null);

        }

        private void FilterStringChange(object sender, EventArgs e)
        {
            if (sender != null)
            {
                // A sender whose exact type is RadioButton or CheckBox and that is checked gets
                // this colour; chkDistF's background is reset on every call with a sender.
                Color c = Color.LightSkyBlue;
                chkDistF.BackColor = Color.Transparent;
                if (sender.GetType() == typeof(RadioButton) && (sender as RadioButton).Checked)
                {
                    (sender as RadioButton).BackColor = c;
                }
                if (sender.GetType() == typeof(CheckBox) && (sender as CheckBox).Checked)
                {
                    (sender as CheckBox).BackColor = c;
                }
            }

            if (GetFilterParam != null)
            {
                FilterParam fp = new FilterParam();

                // With the year box unchecked, fp.year keeps its FilterParam default.
                if (chkUchYear.Checked) fp.year = txtUchYearEdit.EditValue.ToString();

                // The first item adds 1 and the second adds 2; both checked gives 3, reset to 0,
                // so 1 and 2 mean one kind only and 0 means both. With neither checked, fp.indiv
                // is left at its default.
                if (editIndiv.EditValue != DBNull.Value && editIndiv.EditValue != null)
                {
                    if (editIndiv.Properties.Items[0].CheckState == System.Windows.Forms.CheckState.Checked)
                    {
                        fp.indiv = 1;
                    }
                    if (editIndiv.Properties.Items[1].CheckState == System.Windows.Forms.CheckState.Checked)
                    {
                        fp.indiv += 2;
                    }
                    if (fp.indiv > 2) fp.indiv = 0;
                }
                fp.dist = chkDistF.Checked;
                fp.without_cont_dek = chkWithoutCont_Dek.Checked;
                fp.without_cont_pl = chkWithoutCont_Pl.Checked;

                // Null or DBNull, as set by the Delete key handlers, leaves the field at its
                // default; otherwise the editor's value is passed on as a string.
                if (editLevel.EditValue != DBNull.Value && editLevel.EditValue != null) fp.edu_level = editLevel.EditValue.ToString();
                if (editFO.EditValue != DBNull.Value && editFO.EditValue != null) fp.edu_form = editFO.EditValue.ToString();
                if (editFilial.EditValue != DBNull.Value && editFilial.EditValue != null) fp.podr = editFilial.EditValue.ToString();
                if (editFacultet.EditValue != DBNull.Value && editFacultet.EditValue != null) fp.facult = editFacultet.EditValue.ToString();
                if (editKaf.EditValue != DBNull.Value && editKaf.EditValue != null) fp.kaf = editKaf.EditValue.ToString();
                if (editStatus.EditValue != DBNull.Value && editStatus.EditValue != null) fp.status = editStatus.EditValue.ToString();
                fp.update = full_update;

                // Cleared before the callback, so a callback that triggers another change reports
                // update = false.
                full_update = false;

                GetFilterParam(fp);
            }
        }

        private void SetDataSources(List<int> filt_kaf = null)
        {
            // Статусы
            editStatus.Properties.DataSource = Global.PlanStatusDT;
            editStatus.Properties.ValueMember = "Код";
            editStatus.Properties.DisplayMember = "Значение";

            // ВидыПланов
            DataView dv = new DataView(ws.plds.Уровень_образования, Global.DefFilterУровень_Образования(), "Категория ASC", DataViewRowState.CurrentRows);
            editLevel.Properties.DataSource = dv;
            editLevel.Properties.DisplayMember = "ВидПлана";
            editLevel.Properties.ValueMember = "Код_записи";

            // ФормаОбучения
            dv = new DataView(ws.plds.ФормаОбучения);
            editFO.Properties.DataSource = dv;
            editFO.Properties.DisplayMember = "ФормаОбучения";
            editFO.Properties.ValueMember = "Код";

            // Филиалы
            dv = new DataView(ws.plds.Филиалы);
            editFilial.Properties.DataSource = dv;
            editFilial.Properties.DisplayMember = "Полное_название";
            editFilial.Properties.ValueMember = "Код_филиала";

            // Факультеты
            dv = new DataView(ws.plds.Факультеты);
            // Faculties are narrowed by the subdivision value present at bind time only; an empty
            // or null value leaves them unfiltered.
            if (editFilial.EditValue != null && editFilial.EditValue.ToString() != "")
            {
                dv.RowFilter = "([Код_филиала]=" + editFilial.EditValue?.ToString() + ")";
            }
            editFacultet.Properties.DataSource = dv;
            editFacultet.Properties.DisplayMember = "Факультет";
            editFacultet.Properties.ValueMember = "Код";

            // Кафедры
            dv = new DataView(ws.plds.Кафедры, "", "Номер", DataViewRowState.CurrentRows);
            // A null faculty value applies no row filter at all; an empty string filters on the
            // deleted flag only.
            if (editFacultet.EditValue != null)
            {
                if (editFacultet.EditValue.ToString() != "")
                {
                    dv.RowFilter = "([Код_Факультета]=" + editFacultet.EditValue?.ToString() + " and [Удалена]=false or IsNull([Удалена],0)=0)";
                }
                else
                {
                    dv.RowFilter = "([Удалена]=false or IsNull([Удалена],0)=0)";
                }
            }
            // The computed column is added to the shared table just once, so a second Init does
            // not add it again; e.g. Номер "101" and Название "Math" give "101 Math", and a null
            // part becomes an empty string.
            if (ws.plds.Кафедры.Columns["_Кафедра"] == null)
            {
                DataColumn dc = new DataColumn("_Кафедра");
                ws.plds.Кафедры.Columns.Add(dc);
                dc.Expression = "IsNull(Номер, '') + ' ' + IsNull(Название, '')";
            }
            editKaf.Properties.DataSource = dv;
            editKaf.Properties.DisplayMember = "_Кафедра";
            editKaf.Properties.ValueMember = "Код";
            // Re-enabled first, so a later Init without a department list unlocks an editor left
            // disabled by an earlier call.
            editKaf.Enabled = true;
            if (filt_kaf != null && filt_kaf.Count > 0)
            {
                // предыдущий выбор кафедр, заблокировать editKaf
                string elements = "";
                foreach(var item in filt_kaf)
                {
                    // For example, [3, 7] builds "3, 7", which is set as the value before the
                    // editor is locked.
                    elements += (elements != "" ? ", " : "") + item.ToString();
                }
                editKaf.SetEditValue(elements);
                editKaf.Enabled = false;
            }
        }

        private void txtUchYearEdit_EditValueChanged(object sender, EventArgs e)
        {
            // The typed text is normalised through YearCorrect, the filter is then sent with the
            // editor as sender, and the editor is validated last.
            txtUchYearEdit.EditValue = SOLBEFEN.Global.YearCorrect(txtUchYearEdit.EditValue.ToString());
            FilterStringChange(txtUchYearEdit, null);
            txtUchYearEdit.DoValidate();
        }

        private void SpinEdit1_EditValueChanging(object sender, DevExpress.XtraEditors.Controls.ChangingEventArgs e)
        {
            Int32 newv = 0;
            // A value that is not an integer, such as "-" while typing, leaves the year alone and
            // only records the old value as the baseline, unless that old value was itself "-".
            if (!Int32.TryParse(e.NewValue.ToString(), out newv))
            {
                if (e.OldValue.ToString() != "-") Int32.TryParse(e.OldValue.ToString(), out spin_oldv);
                return;
            }
            // Only the step counts: from spin_oldv 0 to new value 1 the year moves by 1 through
            // YearCalc.
            txtUchYearEdit.EditValue = SOLBEFEN.Global.YearCalc(txtUchYearEdit.EditValue.ToString(), newv - spin_oldv);
            spin_oldv = newv;

        }

        /// <summary>
        /// Очистка поля с подразделением
        /// </summary>
        private void InstituteNameEdit_KeyDown(object sender, KeyEventArgs e)
        {
            // Only KeyCode is checked, so Delete clears the field with or without Ctrl; DBNull
            // makes FilterStringChange leave podr unset.
            if (e.KeyCode == Keys.Delete) editFilial.EditValue = DBNull.Value;
        }

        /// <summary> Очистка поля с факультетом
        /// 
        /// </summary>
        private void FacultyEdit_KeyDown(object sender, KeyEventArgs e)
        {
            if (e.KeyCode == Keys.Delete) editFacultet.EditValue = DBNull.Value;
        }

        /// <summary>
        /// Очистка поля кафедра
        /// </summary>
        private void KafEdit_KeyDown(object sender, KeyEventArgs e)
        {
            if (e.KeyCode == Keys.Delete) editKaf.EditValue = DBNull.Value;
        }

        private void PanelControl1_Resize(object sender, EventArgs e)
        {
            // Runs only when some editor's right edge passes the panel edge; all five are then
            // refitted with a 10-pixel margin, e.g. panel width 400 and X 119 give width 271.
            if (editLevel.Location.X + editLevel.Width > PanelControl1.Width
                || editFO.Location.X + editFO.Width > PanelControl1.Width
                || editFilial.Location.X + editFilial.Width > PanelControl1.Width
                || editFacultet.Location.X + editFacultet.Width > PanelControl1.Width
                || editKaf.Location.X + editKaf.Width > PanelControl1.Width)
            {
                editLevel.Width = PanelControl1.Width - editLevel.Location.X - 10;
                editFO.Width = PanelControl1.Width - editFO.Location.X - 10;
                editFilial.Width = PanelControl1.Width - editFilial.Location.X - 10;
                editFacultet.Width = PanelControl1.Width - editFacultet.Location.X - 10;
                editKaf.Width = PanelControl1.Width - editKaf.Location.X - 10;
            }
        }

        private void picHideFilter_Click(object sender, EventArgs e)
        {
            _CollapseFilter(-1);
        }

        private void picHideFilter_MouseHover(object sender, EventArgs e)
        {
            // 27 is the collapsed height, so any larger height offers "collapse".
            ttHide.Show(Height > 27 ? "Свернуть" : "Развернуть", picHideFilter);
        }

        public void _CollapseFilter(int state = -1)
        {
            // -1 toggles, 0 expands and any other value collapses; toggling from any height other
            // than exactly 27 collapses, and expanding gives 260 in mini mode and 169 otherwise.
            if (state == -1)
            {
                Height = Height == 27 ? mini ? 260 : 169 : 27;
            }
            else if (state == 0)
            {
                Height = mini ? 260 : 169;
            }
            else
            {
                Height = 27;
            }
            // The arrow shows "up" while expanded and "down" while collapsed.
            if (Height != 27)
            {
                picHideFilter.Image = Properties.Resources.up;
            }
            else
            {
                picHideFilter.Image = Properties.Resources.down;
            }
        }

        private void ControlsLocation()
        {
            // Mini layout stacks the panels in one column at x = 3 with the contingent boxes below
            // the general block; the normal layout uses two columns at x = 3 and 244.
            if (mini)
            {
                pStatus.Location = new Point(3, 27);
                pIndiv.Location = new Point(3, 52);
                pDist.Location = new Point(3, 77);
                pGeneral.Location = new Point(3, 102);
                pContPl.Location = new Point(3, 215);
                pContDek.Location = new Point(3, 235);
                return;
            }
            pStatus.Location = new Point(244, 2);
            pIndiv.Location = new Point(3, 27);
            pDist.Location = new Point(244, 27);
            pGeneral.Location = new Point(3, 52);
            pContPl.Location = new Point(3, 168);
            pContDek.Location = new Point(244, 168);
        }

        private void chkUchYear_CheckedChanged(object sender, EventArgs e)
        {
            // Keeps the editors in step with FilterStringChange, which ignores the year while this
            // box is unchecked.
            txtUchYearEdit.Enabled = chkUchYear.Checked;
            SpinEdit1.Enabled = chkUchYear.Checked;
        }
    }
}
