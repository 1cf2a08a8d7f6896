using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Windows.Forms;
using SOLBEFEN;

namespace DRANOLOR
{
    /// <summary>
    /// Выбор дисциплин из справочника дисциплин (ПланыДисциплины).
    /// </summary>
    public class dlgPlDiscsT : DevExpress.XtraEditors.XtraForm
    {
        private DataGridView grid;
        private TextBox txtSearch;
        private bool multiselect;
        private DataTable view;
        private dsSOLBEFEN.ПланыДисциплиныDataTable discs;

        public dlgPlDiscsT(bool multiselect)
        {
            this.multiselect = multiselect;
            Text = "Выбор дисциплин";
            ClientSize = new System.Drawing.Size(600, 500);
            StartPosition = FormStartPosition.CenterParent;
            txtSearch = new TextBox();
            txtSearch.Dock = DockStyle.Top;
            txtSearch.TextChanged += (s, e) => ApplyFilter(txtSearch.Text);
            grid = new DataGridView();
            grid.Dock = DockStyle.Fill;
            grid.AllowUserToAddRows = false;
            grid.AllowUserToDeleteRows = false;
            grid.RowHeadersVisible = false;
            grid.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill;
            grid.SelectionMode = DataGridViewSelectionMode.FullRowSelect;
            grid.MultiSelect = multiselect;
            grid.CellContentClick += (s, e) => grid.CommitEdit(DataGridViewDataErrorContexts.Commit);
            Controls.Add(grid);
            Controls.Add(txtSearch);
            DialogButtons.AddOkCancel(this);
        }

        /// <summary>
        /// Заполняет список дисциплинами disc (кроме удалённых), отмечая выбранные ранее (selected - наименования).
        /// filter - начальная строка поиска; kaf и kaf_filter - кафедры для списка (не используются при выборе по наименованию).
        /// </summary>
        public void FillData(string filter, dsSOLBEFEN.ПланыДисциплиныDataTable disc, dsSOLBEFEN.КафедрыDataTable kaf, string kaf_filter, List<string> selected)
        {
            discs = disc;
            view = new DataTable();
            view.Columns.Add("Select", typeof(bool));
            view.Columns.Add("Код", typeof(int));
            view.Columns.Add("Дисциплина", typeof(string));
            foreach (dsSOLBEFEN.ПланыДисциплиныRow r in disc.Rows)
            {
                if (r.RowState == DataRowState.Deleted || (!r.IsNull("Удалена") && (bool)r["Удалена"])) continue;
                view.Rows.Add(selected != null && selected.Contains(r.Дисциплина), r.Код, r.Дисциплина);
            }
            grid.DataSource = view;
            grid.Columns["Код"].Visible = false;
            grid.Columns["Select"].HeaderText = "*";
            grid.Columns["Select"].FillWeight = 10;
            grid.Columns["Select"].Visible = multiselect;
            grid.Columns["Дисциплина"].ReadOnly = true;
            txtSearch.Text = filter;
        }

        private void ApplyFilter(string text)
        {
            if (view == null) return;
            view.DefaultView.RowFilter = text == "" ? "" : "Дисциплина LIKE '%" + text.Replace("'", "''").Replace("[", "[[]").Replace("*", "[*]").Replace("%", "[%]") + "%'";
        }

        /// <summary>Отмеченные дисциплины (при множественном выборе) или выделенная строка</summary>
        public IEnumerable<dsSOLBEFEN.ПланыДисциплиныRow> SelectedDisc
        {
            get
            {
                grid.EndEdit();
                var ids = multiselect
                    ? view.Rows.Cast<DataRow>().Where(r => !r.IsNull("Select") && (bool)r["Select"]).Select(r => (int)r["Код"]).ToList()
                    : grid.SelectedRows.Cast<DataGridViewRow>().Select(r => (int)((DataRowView)r.DataBoundItem)["Код"]).ToList();
                return ids.Select(id => (dsSOLBEFEN.ПланыДисциплиныRow)discs.Select("Код = " + id)[0]);
            }
        }
    }
}
