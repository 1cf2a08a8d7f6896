/*
 * Shows non-working holidays by study year, lets them be edited, and saves them to the database
 * or, when offline, to an XML file. FillData loads the table through clsNPD, binds the grid to its
 * default view and fills the year list. Choosing a year filters that view through ApplyYear. Save
 * commits the grid edit and then uses the offline flag kept by FillData to choose between the
 * database and SaveXML.
 */
using System;
using System.Data;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using System.Xml;
using SOLBEFEN;
using DRANOLOR.classes;
using DRANOLOR.forms.NPD;

namespace DRANOLOR.ucontrols.GYP
{
    /// <summary>
    /// Нерабочие праздничные дни по учебным годам: просмотр, правка и сохранение
    /// (в базу данных, а без подключения - в файл Dat\npduni.xml, который читает clsNPD).
    /// </summary>
    public class ucNPD : UserControl
    {
        private DataGridView grid;
        private ToolStrip tsMenu;
        private ToolStripComboBox cmbYear;
        private dsSOLBEFEN.НерабочиеПраздничныеДниDataTable npd;
        private bool offline;

        public ucNPD()
        {
            grid = new DataGridView();
            grid.Dock = DockStyle.Fill;
            grid.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill;
            tsMenu = new ToolStrip();
            tsMenu.Items.Add(new ToolStripLabel("Учебный год:"));
            cmbYear = new ToolStripComboBox();
            cmbYear.DropDownStyle = ComboBoxStyle.DropDownList;
            cmbYear.SelectedIndexChanged += (s, e) => ApplyYear();
            tsMenu.Items.Add(cmbYear);
            tsMenu.Items.Add("Добавить год...", null, (s, e) => AddYear());
            tsMenu.Items.Add("Сохранить", null, (s, e) => Save());
            Controls.Add(grid);
            Controls.Add(tsMenu);
        }

        /// <summary>Загружает праздничные дни (offline - из файлов); readOnly - без правки</summary>
        public void FillData(bool offline, bool readOnly)
        {
            this.offline = offline;
            npd = clsNPD.FillData(offline);
            grid.DataSource = npd.DefaultView;
            grid.ReadOnly = readOnly;
            // Items added by text and handler are ToolStripButtons, so read-only mode disables
            // adding a year and saving, while the year list stays usable.
            foreach (ToolStripItem it in tsMenu.Items)
                if (it is ToolStripButton) it.Enabled = !readOnly;
            cmbYear.Items.Clear();
            // Lists each study year that has at least one dated row, oldest first, in the form
            // "2023-2024". Undated rows belong to no year.
            foreach (int y in npd.Rows.Cast<DataRow>().Where(r => !r.IsNull("ДатаНПД")).Select(r => StudyYear((DateTime)r["ДатаНПД"])).Distinct().OrderBy(y => y))
                cmbYear.Items.Add(y.ToString() + "-" + (y + 1).ToString());
            // Selecting the latest year triggers ApplyYear. With no dated rows nothing is selected
            // and the view stays unfiltered.
            if (cmbYear.Items.Count > 0) cmbYear.SelectedIndex = cmbYear.Items.Count - 1;
        }

        /// <summary>Начальный год учебного года даты (учебный год начинается 1 сентября)</summary>
        public static int StudyYear(DateTime d)
        {
            // September and later count toward that year, earlier months toward the previous one:
            // 15 Jan 2024 gives 2023, and 1 Sep 2024 gives 2024.
            return d.Month >= 9 ? d.Year : d.Year - 1;
        }

        private void ApplyYear()
        {
            if (npd == null || cmbYear.SelectedItem == null) return;
            // Takes the start year from the first four characters of the item text, so "2023-2024"
            // gives 2023.
            int y = Convert.ToInt32(cmbYear.SelectedItem.ToString().Substring(0, 4));
            // Keeps dates from 1 September of that year up to, but not including, 1 September of
            // the next, written as #...# date literals in the filter expression.
            npd.DefaultView.RowFilter = "ДатаНПД >= #" + new DateTime(y, 9, 1).ToString("MM/dd/yyyy") + "# AND ДатаНПД < #" + new DateTime(y + 1, 9, 1).ToString("MM/dd/yyyy") + "#";
        }

        private void AddYear()
        {
            dlgAddYear dlg = new dlgAddYear(DateTime.Now.Year);
            if (dlg.ShowDialog() != DialogResult.OK) return;
            string item = dlg.Year.ToString() + "-" + (dlg.Year + 1).ToString();
            // A year already listed is selected again rather than duplicated. A new year shows an
            // empty view until rows with its dates are added.
            if (!cmbYear.Items.Contains(item)) cmbYear.Items.Add(item);
            cmbYear.SelectedItem = item;
        }

        /// <summary>Сохраняет изменения: в базу данных или, без подключения, в файл</summary>
        public void Save()
        {
            // Commits the cell being edited so that its value reaches the table before it is
            // written.
            grid.EndEdit();
            if (!offline)
            {
                Global.Save(npd);
                return;
            }
            SaveXML(npd, Path.Combine(Path.Combine(Global.GetInstallPath(), "Dat"), "npduni.xml"));
        }

        /// <summary>Пишет таблицу в формате, который читает clsNPD.FillData</summary>
        public static void SaveXML(DataTable npd, string fileName)
        {
            XmlDocument x = new XmlDocument();
            XmlElement root = x.CreateElement("Документ");
            XmlElement de = x.CreateElement("DocumentElement");
            x.AppendChild(root);
            root.AppendChild(de);
            foreach (DataRow r in npd.Rows)
            {
                // Deleted rows are skipped because their fields can no longer be read. Rows
                // without a date are not written.
                if (r.RowState == DataRowState.Deleted || r.IsNull("ДатаНПД")) continue;
                XmlElement e = x.CreateElement("НерабочиеПраздничныеДни");
                e.SetAttribute("ДатаНПД", ((DateTime)r["ДатаНПД"]).ToString("yyyy-MM-dd"));
                e.SetAttribute("Наименование", r["Наименование"].ToString());
                // ДатаТК is written only when present, and a missing Тип is written as "1".
                if (!r.IsNull("ДатаТК")) e.SetAttribute("ДатаТК", ((DateTime)r["ДатаТК"]).ToString("yyyy-MM-dd"));
                e.SetAttribute("Тип", r.IsNull("Тип") ? "1" : r["Тип"].ToString());
                e.SetAttribute("Примечание", r["Примечание"].ToString());
                de.AppendChild(e);
            }
            Directory.CreateDirectory(Path.GetDirectoryName(fileName));
            x.Save(fileName);
            // Marks the rows unchanged only after the file is written. If writing throws, the
            // pending changes remain.
            npd.AcceptChanges();
        }
    }
}
