/*
 * Administration panels built in code, each a UserControl whose child controls fill it. Data goes
 * through Global helpers (FillDT, ExecuteScalar, GetSelectCommand, Save, cnn), and the three grid
 * panels catch load errors and show them in a message box. ucContingent hosts ucPlans and receives
 * its operations through a callback that opens dlgCheckContingent. ucSpecSettings reads and writes
 * the AllowVZ row of Параметры as a list of work codes. Loading happens on first Show, on first
 * visibility, or on an explicit Fill, Loading or Init call.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using System.Windows.Forms;
using SOLBEFEN;

namespace DRANOLOR.ucontrols
{
    /// <summary>
    /// Контингент планов: список планов базы данных с проверкой и распределением контингента (dlgCheckContingent).
    /// Параметры проверки сохраняются между запусками.
    /// </summary>
    public class ucContingent : UserControl
    {
        /// <summary>
        /// Created once in the constructor; its RunContingentOperation delegate points back to
        /// RunOperation, so whatever operation the list starts arrives there with its is_check and
        /// cur_plan flags.
        /// </summary>
        private ucPlans ucPlans1;
        /// <summary>
        /// Starts null; after each dialog it takes the dialog's GetParam and is handed to the next
        /// dialog, which is how settings carry from one run to the next while this control lives.
        /// </summary>
        private CheckParam chparam;
        /// <summary>
        /// Set before the first load, so later Show calls skip Init and LoadPlans.
        /// </summary>
        private bool loaded;

        public ucContingent()
        {
            ucPlans1 = new ucPlans();
            ucPlans1.Dock = DockStyle.Fill;
            ucPlans1.RunContingentOperation = RunOperation;
            Controls.Add(ucPlans1);
        }

        /// <summary>Показывает панель; список планов загружается при первом показе</summary>
        public new void Show()
        {
            // Because Show is declared with new, only calls made through a ucContingent reference
            // run this load; setting Visible or calling Control.Show does not.
            base.Show();
            if (loaded) return;
            loaded = true;
            ucPlans1.Init(true, "", null, 1);
            ucPlans1.LoadPlans();
        }

        /// <summary>
        /// With cur_plan, only the focused row is used; otherwise every plan from GetPlans. A null
        /// array, an empty array or a null first element stops with a warning before any dialog
        /// opens.
        /// </summary>
        private void RunOperation(bool is_check, bool cur_plan)
        {
            DataRow[] plans = cur_plan ? new DataRow[] { ucPlans1.GetFocusedDataRow() } : ucPlans1.GetPlans();
            if (plans == null || plans.Length == 0 || plans[0] == null)
            {
                MessageBox.Show("Выберите планы", "Отмена операции", MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
                return;
            }
            dlgCheckContingent dlg = new dlgCheckContingent(plans, is_check, chparam);
            dlg.ShowDialog();
            // Read once ShowDialog returns, whatever the dialog result was.
            chparam = dlg.GetParam;
        }
    }

    /// <summary>
    /// Параметры системы (таблица Параметры базы данных: Параметр, Значение).
    /// </summary>
    public class ucParam : UserControl
    {
        private DataGridView grid;
        private dsLogs.ПараметрыDataTable dt;

        public ucParam()
        {
            grid = new DataGridView { Dock = DockStyle.Fill, AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill };
            ToolStrip ts = new ToolStrip();
            ts.Items.Add("Обновить", null, (s, e) => Fill());
            ts.Items.Add("Сохранить", null, (s, e) => Save());
            // The grid is added before the toolbar because WinForms docks the last-added control
            // first: the top-docked ToolStrip takes its strip and the filled grid gets the rest.
            Controls.Add(grid);
            Controls.Add(ts);
        }

        /// <summary>Загружает параметры из базы данных</summary>
        public void Fill()
        {
            // A fresh table on every refresh discards unsaved edits; it is bound before the query,
            // so a failed query still leaves an empty grid tied to dt.
            dt = new dsLogs.ПараметрыDataTable();
            grid.DataSource = dt;
            try
            {
                new SqlDataAdapter(Global.GetSelectCommand(dt), Global.cnn).Fill(dt);
            }
            catch (Exception ex)
            {
                MessageBox.Show("Не удалось загрузить параметры:\r\n" + ex.Message, "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        private void Save()
        {
            // EndEdit commits the cell being edited so that it counts in GetChanges; when nothing
            // changed, or before the first Fill, nothing is sent to Global.Save.
            grid.EndEdit();
            if (dt != null && dt.GetChanges() != null) Global.Save(dt);
        }
    }

    /// <summary>
    /// Журнал изменений планов в базе данных (последние записи).
    /// </summary>
    public class ucLogs : UserControl
    {
        private DataGridView grid;

        public ucLogs()
        {
            grid = new DataGridView { Dock = DockStyle.Fill, ReadOnly = true, AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells };
            ToolStrip ts = new ToolStrip();
            ts.Items.Add("Обновить", null, (s, e) => Fill());
            Controls.Add(grid);
            Controls.Add(ts);
            // Loads the first time the panel becomes visible; a failed load resets DataSource to
            // null, so the next showing tries again.
            VisibleChanged += (s, e) => { if (Visible && grid.DataSource == null) Fill(); };
        }

        public void Fill()
        {
            try
            {
                // Only the newest 1000 entries, ordered by Дата descending.
                grid.DataSource = Global.FillDT("SELECT TOP 1000 * FROM Журнал_Изменений ORDER BY Дата DESC");
            }
            catch (Exception ex)
            {
                grid.DataSource = null;
                MessageBox.Show("Не удалось загрузить журнал:\r\n" + ex.Message, "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }
    }

    /// <summary>
    /// Подсказка (совет) в области администрирования; её закрывает тот, кому её передали.
    /// </summary>
    public class ucAdvice : UserControl
    {
        private Label lblText;

        public ucAdvice(string text = "")
        {
            // The label fills the whole control, and this constructor is the only place its text
            // is set.
            lblText = new Label { Dock = DockStyle.Fill, Text = text };
            BackColor = System.Drawing.Color.LightYellow;
            Controls.Add(lblText);
        }
    }
}

namespace DRANOLOR
{
    /// <summary>
    /// Роли РПД: кому назначены роли, относящиеся к рабочим программам дисциплин.
    /// </summary>
    public class ucRPDRole : UserControl
    {
        private DataGridView grid;

        public ucRPDRole()
        {
            grid = new DataGridView { Dock = DockStyle.Fill, ReadOnly = true, AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill };
            Controls.Add(grid);
        }

        /// <summary>
        /// Must be called explicitly, because the grid stays empty until then. Rows are role
        /// assignments whose role name or Программа contains РПД, plus those of the role named
        /// Заведующий кафедрой, sorted by role and then login.
        /// </summary>
        public void Loading()
        {
            try
            {
                grid.DataSource = Global.FillDT("SELECT Пользователи.Логин, Пользователи.ФИО, Роли.Имя AS Роль, [Пользователи-Роли].ИмяОбъекта AS Объект " +
                    "FROM [Пользователи-Роли] INNER JOIN Роли ON Роли.Код = [Пользователи-Роли].КодРоли INNER JOIN Пользователи ON Пользователи.ID = [Пользователи-Роли].КодПользователя " +
                    "WHERE Роли.Имя LIKE '%РПД%' OR Роли.Программа LIKE '%РПД%' OR Роли.Имя = 'Заведующий кафедрой' ORDER BY Роли.Имя, Пользователи.Логин");
            }
            catch (Exception ex)
            {
                grid.DataSource = null;
                MessageBox.Show("Не удалось загрузить роли:\r\n" + ex.Message, "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }
    }
}

namespace DRANOLOR.ucontrols.SpecSettings
{
    /// <summary>
    /// Особые условия проверки планов для кода проверки организации (SpecCheckCode): допустимые
    /// виды работ (параметр AllowVZ таблицы Параметры, коды через запятую).
    /// </summary>
    public class ucSpecSettings : UserControl
    {
        private CheckedListBox lstWorks;
        private clsWorkSpace ws;

        public ucSpecSettings()
        {
            lstWorks = new CheckedListBox { Dock = DockStyle.Fill, CheckOnClick = true };
            ToolStrip ts = new ToolStrip();
            ts.Items.Add(new ToolStripLabel("Допустимые виды работ:"));
            ts.Items.Add("Сохранить", null, (s, e) => Save());
            Controls.Add(lstWorks);
            Controls.Add(ts);
        }

        public void Init(clsWorkSpace ws, string code)
        {
            this.ws = ws;
            lstWorks.Items.Clear();
            // string.Concat turns a null or DBNull result into an empty string, which yields no
            // allowed codes. The split accepts commas and spaces, so "3, 5" yields 3 and 5.
            string[] allowed = string.Concat(Global.ExecuteScalar("Select Значение From Параметры Where Параметр='AllowVZ'"))
                .Split(new[] { ',', ' ' }, StringSplitOptions.RemoveEmptyEntries);
            // Lists work types whose КодТипРабот is set and is not 7 or 8, ordered by Код. Each
            // item is checked when its code text exactly matches an entry from AllowVZ.
            foreach (dsSOLBEFEN.СправочникВидыРаботRow r in ws.plds.СправочникВидыРабот.Select("КодТипРабот is not null AND КодТипРабот not in (7, 8)", "Код"))
                lstWorks.Items.Add(new WorkItem(r), allowed.Contains(r.Код.ToString()));
        }

        /// <summary>
        /// Keeps the numeric code for Save; CheckedListBox displays ToString, which falls back to
        /// the code when Название is null.
        /// </summary>
        private class WorkItem
        {
            public int Code;
            private string name;
            public WorkItem(dsSOLBEFEN.СправочникВидыРаботRow r) { Code = r.Код; name = r.IsНазваниеNull() ? Code.ToString() : r.Название; }
            public override string ToString() { return name; }
        }

        private void Save()
        {
            // Joins the checked codes with ", ", the form Init splits: checking codes 3 and 5
            // stores "3, 5", and with nothing checked an empty value is stored.
            string val = string.Join(", ", lstWorks.CheckedItems.Cast<WorkItem>().Select(w => w.Code.ToString()));
            // One batch updates the AllowVZ row when it exists and inserts it otherwise; the value
            // goes in as a parameter.
            SqlCommand cmd = new SqlCommand("IF EXISTS(Select * From Параметры Where Параметр='AllowVZ') UPDATE Параметры SET Значение = @val WHERE Параметр='AllowVZ' " +
                "ELSE INSERT INTO Параметры (Параметр, Значение) VALUES ('AllowVZ', @val)", Global.cnn);
            cmd.Parameters.AddWithValue("@val", val);
            cmd.ExecuteNonQuery();
        }
    }
}
