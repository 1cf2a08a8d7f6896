/*
 * Shows a data table in an editable grid, with toolbar buttons to save the table to the database
 * or to roll back unsaved edits. ucWorkWiz wraps one ucHBWizard and makes its grid read-only, so
 * rows change only through the frmAddWork dialog. Init supplies the workspace passed to that
 * dialog and the row filter used by FillTable, so it must be called before either.
 */
using System;
using System.Data;
using System.Windows.Forms;
using SOLBEFEN;

namespace DRANOLOR
{
    /// <summary>
    /// Редактор справочника общего вида: таблица справочника с правкой в ячейках и сохранением в базу.
    /// </summary>
    public class ucHBWizard : UserControl
    {
        private DataGridView grid;
        private ToolStrip tsMenu;
        private DataTable table;
        private dsSOLBEFEN plds;

        public ucHBWizard()
        {
            grid = new DataGridView();
            grid.Dock = DockStyle.Fill;
            grid.SelectionMode = DataGridViewSelectionMode.FullRowSelect;
            tsMenu = new ToolStrip();
            tsMenu.Items.Add("Сохранить", null, (s, e) => Save());
            // Restores every row to its values from the last AcceptChanges, and does nothing
            // before any table is shown.
            tsMenu.Items.Add("Отменить изменения", null, (s, e) => { if (table != null) table.RejectChanges(); });
            Controls.Add(grid);
            Controls.Add(tsMenu);
        }

        /// <summary>Показывает таблицу справочника t набора plds</summary>
        public void FillTable(DataTable t, dsSOLBEFEN plds)
        {
            this.plds = plds;
            FillTable(t);
        }

        internal DataGridView Grid { get { return grid; } }
        internal ToolStrip Menu { get { return tsMenu; } }

        public void FillTable(DataTable t)
        {
            table = t;
            // Clearing the source first makes the grid rebuild its columns, even when the same
            // table is bound again.
            grid.DataSource = null;
            grid.DataSource = t;
            // Sized once after binding: Mono's grid fails binding with AutoSizeColumnsMode set.
            grid.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells);
        }

        /// <summary>Сохраняет изменения справочника в базу данных</summary>
        public void Save()
        {
            if (table == null) return;
            // Pushes the cell still being edited into the table, because otherwise GetChanges
            // would miss the last edit.
            grid.EndEdit();
            // GetChanges returns null when no row changed, so nothing is saved and no message is
            // shown.
            if (table.GetChanges() == null) return;
            string name = "";
            if (Global.Save(table, ref name))
                MessageBox.Show("Справочник '" + table.TableName + "' успешно сохранен.", "OK", MessageBoxButtons.OK, MessageBoxIcon.Information);
        }
    }

    /// <summary>
    /// Справочник видов работ и форм контроля: добавление и правка через frmAddWork
    /// (формы контроля - коды до 49), сохранение в базу.
    /// </summary>
    public class ucWorkWiz : UserControl
    {
        private ucHBWizard hb;
        private clsWorkSpace ws;
        private string filter = "";

        public ucWorkWiz()
        {
            hb = new ucHBWizard();
            hb.Dock = DockStyle.Fill;
            hb.Grid.ReadOnly = true;
            // Positions 0 to 2 put these buttons before Save and Cancel.
            hb.Menu.Items.Insert(0, new ToolStripButton("Добавить вид работ", null, (s, e) => Edit(null, false)));
            hb.Menu.Items.Insert(1, new ToolStripButton("Добавить форму контроля", null, (s, e) => Edit(null, true)));
            hb.Menu.Items.Insert(2, new ToolStripButton("Изменить", null, (s, e) => EditFocused()));
            hb.Grid.CellDoubleClick += (s, e) => EditFocused();
            Controls.Add(hb);
        }

        /// <summary>ws - рабочее пространство со справочниками; filter - отбор строк справочника ("" - все)</summary>
        public void Init(clsWorkSpace ws, string filter)
        {
            this.ws = ws;
            this.filter = filter;
        }

        public void FillTable(DataTable t)
        {
            // Binds the raw table first so that Save and rollback act on t. The grid is then
            // rebound to a view of the current rows filtered by filter and sorted by Код, where an
            // empty filter keeps all rows.
            hb.FillTable(t);
            hb.Grid.DataSource = new DataView(t, filter, "Код", DataViewRowState.CurrentRows);
            hb.Grid.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells);
        }

        private void EditFocused()
        {
            DataRowView v = hb.Grid.CurrentRow?.DataBoundItem as DataRowView;
            if (v == null) return;
            dsSOLBEFEN.СправочникВидыРаботRow w = (dsSOLBEFEN.СправочникВидыРаботRow)v.Row;
            // For example, code 12 opens as a control form, while code 49 or 60 opens as a work
            // type.
            Edit(w, w.Код < 49);
        }

        private void Edit(dsSOLBEFEN.СправочникВидыРаботRow work, bool fk)
        {
            frmAddWork frm = new frmAddWork(ws, work, fk);
            // Refresh only repaints the grid, and it runs only after the dialog returns OK.
            if (frm.ShowDialog() == DialogResult.OK) hb.Grid.Refresh();
        }
    }
}
