using System;
using System.Data;
using System.IO;
using System.Linq;
using System.Text;
using System.Windows.Forms;

namespace DRANOLOR
{
    /// <summary>
    /// Журнал результатов операции: таблица сообщений с возможностью сохранить её в файл.
    /// </summary>
    public class frmLog : DevExpress.XtraEditors.XtraForm
    {
        private DataGridView grid;
        private Button bSave;
        private Button bClose;
        private DataTable log;

        /// <param name="log">строки журнала</param>
        /// <param name="caption">заголовок окна</param>
        /// <param name="fill_width">столбцы растягиваются по ширине окна; иначе - по содержимому</param>
        public frmLog(DataTable log, string caption, bool fill_width = true)
        {
            this.log = log;
            Text = caption;
            ClientSize = new System.Drawing.Size(700, 400);
            StartPosition = FormStartPosition.CenterParent;

            grid = new DataGridView();
            grid.Dock = DockStyle.Fill;
            grid.ReadOnly = true;
            grid.AllowUserToAddRows = false;
            grid.AllowUserToDeleteRows = false;
            grid.RowHeadersVisible = false;
            grid.DefaultCellStyle.WrapMode = DataGridViewTriState.True;
            grid.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells;
            grid.AutoSizeColumnsMode = fill_width ? DataGridViewAutoSizeColumnsMode.Fill : DataGridViewAutoSizeColumnsMode.AllCells;
            grid.DataSource = log;

            Panel p = new Panel();
            p.Dock = DockStyle.Bottom;
            p.Height = 35;
            bSave = new Button();
            bSave.Text = "Сохранить...";
            bSave.SetBounds(8, 6, 100, 23);
            bSave.Click += bSave_Click;
            bClose = new Button();
            bClose.Text = "Закрыть";
            bClose.DialogResult = DialogResult.OK;
            bClose.Anchor = AnchorStyles.Top | AnchorStyles.Right;
            bClose.SetBounds(p.Width - 90, 6, 80, 23);
            p.Controls.Add(bSave);
            p.Controls.Add(bClose);
            CancelButton = bClose;

            Controls.Add(grid);
            Controls.Add(p);
        }

        /// <summary>Текст журнала: строки таблицы, значения через табуляцию</summary>
        public static string LogText(DataTable log)
        {
            StringBuilder sb = new StringBuilder();
            foreach (DataRow r in log.Rows)
            {
                if (r.RowState == DataRowState.Deleted) continue;
                sb.AppendLine(string.Join("\t", r.ItemArray.Select(v => Convert.ToString(v))));
            }
            return sb.ToString();
        }

        private void bSave_Click(object sender, EventArgs e)
        {
            SaveFileDialog sfd = new SaveFileDialog();
            sfd.Filter = "Текстовый файл (*.txt)|*.txt";
            sfd.FileName = "Журнал.txt";
            if (sfd.ShowDialog() == DialogResult.OK)
                File.WriteAllText(sfd.FileName, LogText(log), Encoding.UTF8);
        }
    }
}
