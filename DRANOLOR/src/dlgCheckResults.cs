/*
 * Shows the results table through the frmLog base form and adjusts its grid. Known columns get
 * Russian captions after binding, and in short view only plan and errtext stay visible. An empty
 * table is covered by a centered label with the caller's message.
 */
using System.Data;
using System.Drawing;
using System.Windows.Forms;

namespace DRANOLOR
{
    /// <summary>
    /// Результаты проверки планов. Столбцы таблицы: plan, errtext и (в полном виде) tab, errtype.
    /// Пустая таблица - вместо неё показывается сообщение empty_message.
    /// </summary>
    public class dlgCheckResults : frmLog
    {
        public dlgCheckResults(DataTable res, bool short_view, string empty_message)
            : base(res, "Результаты проверки", true)
        {
            DataGridView grid = null;
            // Uses the last DataGridView among the form's top-level controls.
            foreach (Control c in Controls)
                if (c is DataGridView) grid = c as DataGridView;
            grid.DataBindingComplete += (s, e) =>
            {
                string[] names = { "plan", "tab", "errtype", "errtext" };
                string[] captions = { "План", "Вкладка", "Тип", "Описание" };
                for (int i = 0; i < names.Length; i++)
                {
                    // Names missing from the table are skipped, so a table holding only plan and
                    // errtext still works.
                    if (grid.Columns[names[i]] == null) continue;
                    grid.Columns[names[i]].HeaderText = captions[i];
                    // For example, with short_view true, "tab" is hidden and "plan" stays shown.
                    grid.Columns[names[i]].Visible = !short_view || names[i] == "plan" || names[i] == "errtext";
                }
            };
            if (res.Rows.Count == 0)
            {
                Label l = new Label();
                l.Dock = DockStyle.Fill;
                l.TextAlign = ContentAlignment.MiddleCenter;
                l.Text = empty_message;
                Controls.Add(l);
                // Brings the label in front of the other docked controls so it covers the form.
                l.BringToFront();
                grid.Visible = false;
            }
        }
    }
}
