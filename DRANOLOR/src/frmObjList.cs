/*
 * Dialogs that pick records from a database table. frmObjList loads a whole table and shows one
 * text column in a grid. Given a list of already assigned codes, it adds a checkbox column and
 * records every check and uncheck in that list and in DeletedObjects; without one, it lets the
 * user select rows. After an OK close, callers read GetObject and use ClID and ClName to take the
 * key and display values from the returned rows. frmOOP reuses this for ООП, and frmPlDisc offers
 * the same members over ucPlDisc.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Windows.Forms;
using SOLBEFEN;

namespace DRANOLOR
{
    /// <summary>
    /// Выбор записей справочника базы данных. Для роли - объекты роли (таблица Роли.Объект,
    /// отображаемый столбец Роли.Столбец) с отметками уже назначенных; для мастера замены - одна запись справочника.
    /// </summary>
    public class frmObjList : DevExpress.XtraEditors.XtraForm
    {
        /// <summary>
        /// Display column for the single-table constructor; a table missing here, or a column not
        /// in the data, falls back to the first string column.
        /// </summary>
        private static readonly Dictionary<string, string> NameColumns = new Dictionary<string, string>
        {
            { "Кафедры", "Название" }, { "СправочникВидыРабот", "Название" }, { "Факультеты", "Факультет" },
            { "Филиалы", "Полное_название" }, { "ДолжностныеЛица", "ФИО" }, { "ПланыДисциплины", "Дисциплина" }, { "ООП", "Название" }
        };

        protected DataGridView grid;
        protected DataTable data;
        /// <summary>
        /// Set while the Select column is seeded, so SelectChanged ignores those writes.
        /// </summary>
        private bool loaddata;
        /// <summary>
        /// Codes of checked records; null means single-record mode with no checkbox column.
        /// SelectChanged changes the passed-in list in place.
        /// </summary>
        private List<int> UsObjects;

        /// <summary>Имя столбца кода записи</summary>
        public string ClID { get; private set; }
        /// <summary>Имя отображаемого столбца</summary>
        public string ClName { get; private set; }
        /// <summary>Коды записей, с которых сняли отметку</summary>
        public List<int> DeletedObjects { get; private set; } = new List<int>();

        /// <summary>Объекты роли role; отмечены уже назначенные пользователю (usRoles)</summary>
        public frmObjList(dsRole.РолиRow role, dsRole._Пользователи_РолиRow[] usRoles, bool isExeptRole)
            : this(Global.FillDT("SELECT * FROM [" + role.Объект.Replace("]", "]]") + "]"), role.Столбец, usRoles == null ? new List<int>() : usRoles.Where(r => !r.IsКодОбъектаNull()).Select(r => r.КодОбъекта).ToList())
        {
            Text = "Объекты роли '" + role.Имя + "'";
        }

        /// <summary>Одна запись справочника table</summary>
        public frmObjList(string table)
            : this(Global.FillDT("SELECT * FROM [" + table.Replace("]", "]]") + "]"), NameColumns.ContainsKey(table) ? NameColumns[table] : "", null)
        {
            Text = "Выбор записи справочника";
            // A null code list means no checkbox column, and with MultiSelect off GetObject
            // returns at most one row.
            grid.MultiSelect = false;
        }

        protected frmObjList(DataTable data, string nameColumn, List<int> UsObjects)
        {
            this.data = data;
            this.UsObjects = UsObjects;
            // Key column is the first present of Код, Код_филиала and ID, otherwise the first
            // column; a table with Код_филиала but no Код uses Код_филиала.
            ClID = data.Columns.Contains("Код") ? "Код" : data.Columns.Contains("Код_филиала") ? "Код_филиала" : data.Columns.Contains("ID") ? "ID" : data.Columns[0].ColumnName;
            // Uses the requested column if it is non-empty and present, otherwise the first string
            // column; First throws InvalidOperationException when the table has no string column.
            ClName = nameColumn != "" && data.Columns.Contains(nameColumn) ? nameColumn : data.Columns.Cast<DataColumn>().First(c => c.DataType == typeof(string)).ColumnName;

            ClientSize = new System.Drawing.Size(600, 500);
            StartPosition = FormStartPosition.CenterParent;
            grid = new DataGridView();
            grid.Dock = DockStyle.Fill;
            grid.AllowUserToAddRows = false;
            grid.AllowUserToDeleteRows = false;
            grid.RowHeadersVisible = false;
            grid.SelectionMode = DataGridViewSelectionMode.FullRowSelect;
            grid.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill;
            grid.AutoGenerateColumns = false;
            if (UsObjects != null)
            {
                loaddata = true;
                // Each row's Select starts true when its key, converted to int, is in UsObjects.
                data.Columns.Add("Select", typeof(bool));
                foreach (DataRow r in data.Rows)
                    r["Select"] = UsObjects.Contains(Convert.ToInt32(r[ClID]));
                loaddata = false;
                data.ColumnChanged += SelectChanged;
                grid.Columns.Add(new DataGridViewCheckBoxColumn { DataPropertyName = "Select", HeaderText = "*", FillWeight = 10 });
            }
            grid.Columns.Add(new DataGridViewTextBoxColumn { DataPropertyName = ClName, HeaderText = ClName, ReadOnly = true });
            grid.DataSource = data;
            // Commits a checkbox click at once, so the table value changes and ColumnChanged fires
            // without leaving the cell.
            grid.CellContentClick += (s, e) => grid.CommitEdit(DataGridViewDataErrorContexts.Commit);

            Controls.Add(grid);
            DialogButtons.AddOkCancel(this);
        }

        /// <summary>
        /// Keeps the touched codes in exactly one of the two lists: unchecking code 5 adds it to
        /// DeletedObjects and removes it from UsObjects, and checking it again reverses both
        /// without duplicates.
        /// </summary>
        private void SelectChanged(object sender, DataColumnChangeEventArgs e)
        {
            if (loaddata || e.Column.ColumnName != "Select") return;
            int id = Convert.ToInt32(e.Row[ClID]);
            if (!Convert.ToBoolean(e.ProposedValue))
            {
                if (!DeletedObjects.Contains(id)) DeletedObjects.Add(id);
                UsObjects.Remove(id);
            }
            else
            {
                DeletedObjects.Remove(id);
                if (!UsObjects.Contains(id)) UsObjects.Add(id);
            }
        }

        /// <summary>Отмеченные записи (для роли) или выделенная строка; null, если ничего не выбрано</summary>
        public DataRow[] GetObject()
        {
            // Ends a pending cell edit so the last checkbox change is in the table before it is
            // read.
            grid.EndEdit();
            // Checkbox mode returns the checked rows, where a null Select counts as unchecked;
            // otherwise selected grid rows are mapped back to their DataRow, and an empty result
            // becomes null.
            DataRow[] rows = UsObjects != null
                ? data.Rows.Cast<DataRow>().Where(r => !r.IsNull("Select") && (bool)r["Select"]).ToArray()
                : grid.SelectedRows.Cast<DataGridViewRow>().Select(r => (r.DataBoundItem as DataRowView)?.Row).Where(r => r != null).ToArray();
            return rows.Length == 0 ? null : rows;
        }
    }

    /// <summary>
    /// Выбор ООП - объектов роли пользователя.
    /// </summary>
    public class frmOOP : frmObjList
    {
        public frmOOP(dsRole._Пользователи_РолиRow[] usRoles, bool isExeptRole)
            : base(Global.FillDT("SELECT Код, Шифр, Название, ТипГОСа FROM ООП ORDER BY Шифр"), "Название", usRoles == null ? new List<int>() : usRoles.Where(r => !r.IsКодОбъектаNull()).Select(r => r.КодОбъекта).ToList())
        {
            Text = "Выбор ООП";
            // Computed display column: Шифр A and Название B show as 'A B'.
            data.Columns.Add("Программа", typeof(string), "Шифр + ' ' + Название");
            // Index 1 is the text column, because the checkbox column takes index 0.
            grid.Columns[1].DataPropertyName = "Программа";
        }

        /// <summary>
        /// Hides the base list with an array copy of it.
        /// </summary>
        public new int[] DeletedObjects { get { return base.DeletedObjects.ToArray(); } }

        public DataRow[] _GetObjects() { return GetObject(); }
    }

    /// <summary>
    /// Выбор строк планов (дисциплин) - объектов роли пользователя.
    /// </summary>
    public class frmPlDisc : DevExpress.XtraEditors.XtraForm
    {
        private ucPlDisc ucPlDisc1;

        public frmPlDisc(dsRole._Пользователи_РолиRow[] usRoles, bool isExeptRole)
        {
            Text = "Выбор дисциплин планов";
            ClientSize = new System.Drawing.Size(900, 600);
            StartPosition = FormStartPosition.CenterParent;
            ucPlDisc1 = new ucPlDisc();
            ucPlDisc1.Dock = DockStyle.Fill;
            Controls.Add(ucPlDisc1);
            DialogButtons.AddOkCancel(this);
            List<int> objs = usRoles == null ? new List<int>() : usRoles.Where(r => !r.IsКодОбъектаNull()).Select(r => r.КодОбъекта).ToList();
            // Loading waits for Load and passes the assigned codes so ucPlDisc can mark them.
            Load += (s, e) => ucPlDisc1.Loading(null, null, objs);
        }

        public int[] DeletedObjects { get { return ucPlDisc1.DeletedObjects.ToArray(); } }

        public DataRow[] _GetPlDisc() { return ucPlDisc1.GetPlDisc(); }
    }
}
