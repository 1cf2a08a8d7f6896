using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Windows.Forms;
using SOLBEFEN;
using DRANOLOR.ucontrols.Spec;
using DRANOLOR.ucontrols._Spec;

namespace DRANOLOR.forms._Spec
{
    /// <summary>
    /// Общая разметка небольших окон справочников треков и требований: поля, таблица, OK/Отмена.
    /// </summary>
    public class dlgSpecBase : DevExpress.XtraEditors.XtraForm
    {
        private int row;

        protected dlgSpecBase()
        {
            StartPosition = FormStartPosition.CenterParent;
            MinimizeBox = false;
        }

        protected T AddField<T>(string caption, T c) where T : Control
        {
            Label l = new Label { Text = caption };
            l.SetBounds(12, 15 + row * 28, 150, 20);
            c.SetBounds(165, 12 + row * 28, 300, 20);
            Controls.Add(l);
            Controls.Add(c);
            row++;
            return c;
        }

        protected void AddButtons(bool cancel = true)
        {
            DialogButtons.AddOkCancel(this, cancel);
            if (row > 0) ClientSize = new System.Drawing.Size(480, 25 + row * 28 + 35);
        }

        protected static DataGridView NewGrid()
        {
            return new DataGridView
            {
                Dock = DockStyle.Fill,
                RowHeadersVisible = false,
                AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill,
                SelectionMode = DataGridViewSelectionMode.FullRowSelect
            };
        }
    }

    /// <summary>
    /// Условие трека (plTrackFilter): форма обучения, годы набора, срок обучения.
    /// </summary>
    public class dlgFilterEditor : dlgSpecBase
    {
        private dsSOLBEFEN.ТрекиRow track;
        private dsSOLBEFEN.plTrackFilterRow filter;
        private ComboBox cmbForm;
        private TextBox txtMinYear, txtMaxYear, txtSrokYears, txtSrokMonth;

        public dlgFilterEditor(ucTracks tracks, dsSOLBEFEN.ТрекиRow track, dsSOLBEFEN.plTrackFilterRow filter)
        {
            this.track = track;
            this.filter = filter;
            Text = (filter == null ? "Добавить" : "Изменить") + " условие трека";
            FormBorderStyle = FormBorderStyle.FixedDialog;
            cmbForm = AddField("Форма обучения:", new ComboBox { DropDownStyle = ComboBoxStyle.DropDownList });
            txtMinYear = AddField("Мин. год:", new TextBox());
            txtMaxYear = AddField("Макс. год:", new TextBox());
            txtSrokYears = AddField("Срок обучения, лет:", new TextBox());
            txtSrokMonth = AddField("Срок обучения, месяцев:", new TextBox());
            AddButtons();
            DataTable forms = new DataTable();
            forms.Columns.Add("Код", typeof(int));
            forms.Columns.Add("ФормаОбучения", typeof(string));
            forms.Rows.Add(0, "");
            try
            {
                foreach (DataRow r in Global.FillDT("SELECT Код, ФормаОбучения FROM ФормаОбучения").Rows)
                    forms.Rows.Add(r["Код"], r["ФормаОбучения"]);
            }
            catch { }
            cmbForm.DataSource = forms;
            cmbForm.ValueMember = "Код";
            cmbForm.DisplayMember = "ФормаОбучения";
            if (filter != null)
            {
                cmbForm.SelectedValue = filter.IsNull("FormId") ? 0 : filter["FormId"];
                txtMinYear.Text = filter["MinYear"].ToString();
                txtMaxYear.Text = filter["MaxYear"].ToString();
                txtSrokYears.Text = filter["SrokYears"].ToString();
                txtSrokMonth.Text = filter["SrokMonth"].ToString();
            }
            FormClosing += dlgFilterEditor_FormClosing;
        }

        private void dlgFilterEditor_FormClosing(object sender, FormClosingEventArgs e)
        {
            if (DialogResult != DialogResult.OK) return;
            dsSOLBEFEN.plTrackFilterDataTable dt = ((dsSOLBEFEN)track.Table.DataSet).plTrackFilter;
            if (filter == null) filter = dt.NewplTrackFilterRow();
            int form = Convert.ToInt32(cmbForm.SelectedValue ?? 0);
            filter["TrackId"] = track.Код;
            filter["FormId"] = form == 0 ? (object)DBNull.Value : form;
            filter["MinYear"] = txtMinYear.Text.Trim();
            filter["MaxYear"] = txtMaxYear.Text.Trim();
            filter["SrokYears"] = txtSrokYears.Text.Trim();
            filter["SrokMonth"] = txtSrokMonth.Text.Trim();
            if (filter.RowState == DataRowState.Detached) dt.AddplTrackFilterRow(filter);
        }
    }

    /// <summary>
    /// Справочник предприятий (plOrganisation): правка прямо в таблице.
    /// </summary>
    public class dlgOrgEditor : dlgSpecBase
    {
        public dlgOrgEditor(dsSOLBEFEN.plOrganisationDataTable dt_org)
        {
            Text = "Предприятия";
            ClientSize = new System.Drawing.Size(750, 450);
            DataGridView grid = NewGrid();
            grid.DataSource = dt_org;
            Controls.Add(grid);
            AddButtons(false);
            string[] names = { "Name", "Delegate", "DelegatePost", "DelegatePhone", "DelegateEMail" };
            string[] captions = { "Предприятие", "Представитель", "Должность", "Телефон", "E-mail" };
            Load += (s, e) =>
            {
                foreach (DataGridViewColumn c in grid.Columns)
                {
                    int i = Array.IndexOf(names, c.DataPropertyName);
                    c.Visible = i >= 0;
                    if (i >= 0) c.HeaderText = captions[i];
                }
            };
            FormClosing += (s, e) => grid.EndEdit();
        }
    }

    /// <summary>
    /// Требование работодателя: предприятие, которому оно принадлежит.
    /// </summary>
    public class dlgRequirenmentEditor : dlgSpecBase
    {
        private ucRequirenments uc;
        private dsSOLBEFEN.plOrgRequirenmentsRow row;
        private ComboBox cmbOrg;

        public dlgRequirenmentEditor(ucRequirenments uc, dsSOLBEFEN.plOrgRequirenmentsRow row)
        {
            this.uc = uc;
            this.row = row;
            Text = (row == null ? "Добавить" : "Изменить") + " требование";
            FormBorderStyle = FormBorderStyle.FixedDialog;
            cmbOrg = AddField("Предприятие:", new ComboBox { DropDownStyle = ComboBoxStyle.DropDownList });
            Button bOrg = AddField("", new Button { Text = "Справочник предприятий..." });
            AddButtons();
            BindOrg();
            bOrg.Click += (s, e) => { new dlgOrgEditor(uc.dt_org).ShowDialog(); BindOrg(); };
            if (row != null && !row.IsNull("OrgId")) cmbOrg.SelectedValue = row["OrgId"];
            FormClosing += dlgRequirenmentEditor_FormClosing;
        }

        private void BindOrg()
        {
            object v = cmbOrg.SelectedValue;
            cmbOrg.DataSource = new DataView(uc.dt_org, "", "Name", DataViewRowState.CurrentRows);
            cmbOrg.ValueMember = "Id";
            cmbOrg.DisplayMember = "Name";
            if (v != null) cmbOrg.SelectedValue = v;
        }

        private void dlgRequirenmentEditor_FormClosing(object sender, FormClosingEventArgs e)
        {
            if (DialogResult != DialogResult.OK) return;
            if (cmbOrg.SelectedValue == null)
            {
                DevExpress.XtraEditors.XtraMessageBox.Show("Не указано предприятие! Укажите предприятие или отмените операцию", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
                e.Cancel = true;
                return;
            }
            if (row == null) row = uc.dt_require.NewplOrgRequirenmentsRow();
            row["OrgId"] = cmbOrg.SelectedValue;
            if (row.RowState == DataRowState.Detached) uc.dt_require.AddplOrgRequirenmentsRow(row);
        }
    }

    /// <summary>
    /// Выбор ООП из списка (с отметками).
    /// </summary>
    public class dlgSelectOOP : dlgSpecBase
    {
        private DataTable list;
        private DataGridView grid;

        public dlgSelectOOP(dsSOLBEFEN.ООПDataTable dt_oop, int[] selected, bool multiselect)
        {
            Text = "Выбор ООП";
            ClientSize = new System.Drawing.Size(650, 500);
            list = new DataTable();
            list.Columns.Add("sel", typeof(bool));
            list.Columns.Add("Код", typeof(int));
            list.Columns.Add("ООП", typeof(string));
            foreach (dsSOLBEFEN.ООПRow r in dt_oop.Select("", "Шифр"))
                list.Rows.Add(selected != null && selected.Contains(r.Код), r.Код, r["Шифр"] + " " + r["Название"]);
            grid = NewGrid();
            grid.MultiSelect = multiselect;
            grid.DataSource = list;
            grid.CellContentClick += (s, e) => grid.CommitEdit(DataGridViewDataErrorContexts.Commit);
            Controls.Add(grid);
            AddButtons();
            Load += (s, e) =>
            {
                grid.Columns["Код"].Visible = false;
                grid.Columns["sel"].HeaderText = "*";
                grid.Columns["sel"].FillWeight = 8;
                grid.Columns["ООП"].ReadOnly = true;
            };
            FormClosing += (s, e) => grid.EndEdit();
        }

        /// <summary>Коды отмеченных ООП</summary>
        public int[] GetSelectedOOP
        {
            get { return list.Rows.Cast<DataRow>().Where(r => !r.IsNull("sel") && (bool)r["sel"]).Select(r => (int)r["Код"]).ToArray(); }
        }
    }
}
