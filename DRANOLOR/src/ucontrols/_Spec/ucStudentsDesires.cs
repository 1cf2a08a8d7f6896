/*
 * Lists student workplace desires with each organisation shown by name, edits them through
 * dialogs, and writes changes to both tables to the database. FillData loads both tables into a
 * new dataset and binds the grid. The grid itself is read-only, so changes come from
 * dlgStudentsDesiresEditor, dlgOrgEditor or Delete. Nothing reaches the database until Save.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Windows.Forms;
using SOLBEFEN;
using DRANOLOR.forms._Spec;
using DRANOLOR.forms.Spec;

namespace DRANOLOR.ucontrols._Spec
{
    /// <summary>
    /// Пожелания студентов к месту работы (plStudentsDesires) по предприятиям (plOrganisation).
    /// </summary>
    public class ucStudentsDesires : UserControl
    {
        private DataGridView grid;

        /// <summary>Пожелания студентов</summary>
        internal dsSOLBEFEN.plStudentsDesiresDataTable dt_desires { get; private set; }
        /// <summary>Предприятия</summary>
        internal dsSOLBEFEN.plOrganisationDataTable dt_org { get; private set; }

        public ucStudentsDesires()
        {
            grid = new DataGridView { Dock = DockStyle.Fill, ReadOnly = true, AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill, SelectionMode = DataGridViewSelectionMode.FullRowSelect };
            // Double-click and Изменить pass the current row, while Добавить passes null.
            grid.CellDoubleClick += (s, e) => Edit(Focused());
            ToolStrip ts = new ToolStrip();
            ts.Items.Add("Добавить", null, (s, e) => Edit(null));
            ts.Items.Add("Изменить", null, (s, e) => Edit(Focused()));
            ts.Items.Add("Удалить", null, (s, e) => Delete());
            // Organisations are edited in place in dt_org, and the refresh redraws their names in
            // the combo column.
            ts.Items.Add("Предприятия...", null, (s, e) => { new dlgOrgEditor(dt_org).ShowDialog(); grid.Refresh(); });
            ts.Items.Add("Сохранить", null, (s, e) => Save());
            Controls.Add(grid);
            Controls.Add(ts);
        }

        /// <summary>Загружает предприятия и пожелания (query - условие WHERE для пожеланий, "" - все)</summary>
        public void FillData(string query = "")
        {
            // Each call builds a new dataset, so earlier unsaved changes are dropped.
            dsSOLBEFEN ds = new dsSOLBEFEN();
            ds.EnforceConstraints = false;
            dt_org = ds.plOrganisation;
            dt_desires = ds.plStudentsDesires;
            new SqlDataAdapter(Global.GetSelectCommand(dt_org), Global.cnn).Fill(dt_org);
            // query is appended as the WHERE condition, and an empty string loads all desires.
            new SqlDataAdapter(Global.GetSelectCommand(dt_desires) + (query != "" ? " WHERE " + query : ""), Global.cnn).Fill(dt_desires);
            grid.DataSource = dt_desires;
            // The combo column is added only on the first load, and later loads reuse it.
            if (grid.Columns["Org"] == null)
            {
                // The column shows the Name of the organisation whose Id equals OrgId, so the raw
                // OrgId column is hidden.
                grid.Columns.Insert(0, new DataGridViewComboBoxColumn { Name = "Org", HeaderText = "Предприятие", DataPropertyName = "OrgId", DisplayStyle = DataGridViewComboBoxDisplayStyle.Nothing });
                grid.Columns["OrgId"].Visible = false;
            }
            DataGridViewComboBoxColumn org = (DataGridViewComboBoxColumn)grid.Columns["Org"];
            // Rebound on each load because dt_org is a new table every time.
            org.DataSource = dt_org;
            org.ValueMember = "Id";
            org.DisplayMember = "Name";
        }

        private dsSOLBEFEN.plStudentsDesiresRow Focused()
        {
            // Null when there is no current row or when it is not bound to a desires row.
            return (grid.CurrentRow?.DataBoundItem as DataRowView)?.Row as dsSOLBEFEN.plStudentsDesiresRow;
        }

        private void Edit(dsSOLBEFEN.plStudentsDesiresRow row)
        {
            // Nothing can be edited before FillData has loaded the tables.
            if (dt_desires == null) return;
            dlgStudentsDesiresEditor dlg = new dlgStudentsDesiresEditor(this, row);
            if (dlg.ShowDialog() == DialogResult.OK) grid.Refresh();
        }

        private void Delete()
        {
            dsSOLBEFEN.plStudentsDesiresRow row = Focused();
            // Only marks the row deleted. The deletion reaches the database on Save.
            if (row != null && MessageBox.Show("Удалить выбранную запись?", "Подтвердите операцию", MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.Yes)
                row.Delete();
        }

        /// <summary>Сохраняет предприятия и пожелания в базу данных</summary>
        public void Save()
        {
            // There is nothing to save before the first FillData. Both tables are set together, so
            // checking dt_org also covers dt_desires.
            if (dt_org == null) return;
            // GetChanges is null when a table has no changes, which skips the save. Organisations
            // are written before the desires that refer to them by OrgId.
            if (dt_org.GetChanges() != null) Global.Save(dt_org);
            if (dt_desires.GetChanges() != null) Global.Save(dt_desires);
        }
    }
}
