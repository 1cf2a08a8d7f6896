using System;
using System.Data;
using System.Linq;
using System.Windows.Forms;
using SOLBEFEN;

namespace DRANOLOR
{
    /// <summary>
    /// Выбор профессиональных стандартов (и их групп) плана: отмеченные попадают в ПланыПрофСтандарты,
    /// снять отметку нельзя, пока за стандартом закреплены компетенции.
    /// </summary>
    public class dlgPSList : DevExpress.XtraEditors.XtraForm
    {
        private clsWorkSpace ws;
        private dsSOLBEFEN psds;
        private DataTable list;
        private DataGridView grid;

        public dlgPSList(clsWorkSpace ws)
        {
            this.ws = ws;
            Text = "Профессиональные стандарты плана";
            ClientSize = new System.Drawing.Size(800, 550);
            StartPosition = FormStartPosition.CenterParent;
            grid = new DataGridView();
            grid.Dock = DockStyle.Fill;
            grid.AllowUserToAddRows = false;
            grid.AllowUserToDeleteRows = false;
            grid.RowHeadersVisible = false;
            grid.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill;
            grid.CellContentClick += (s, e) => grid.CommitEdit(DataGridViewDataErrorContexts.Commit);
            Controls.Add(grid);
            Button bOK = DialogButtons.AddOkCancel(this);
            bOK.DialogResult = DialogResult.None;
            bOK.Click += bOK_Click;
            Load += dlgPSList_Load;
        }

        private string PlanFilter { get { return "КодПлана = " + ws.PRow.Код.ToString(); } }

        private void dlgPSList_Load(object sender, EventArgs e)
        {
            psds = ws.offline ? Global.ImportPSFromMDB_Short("", 0) : Global.ImportPSFromDB_Short();
            list = new DataTable();
            list.Columns.Add("sel", typeof(bool));
            list.Columns.Add("Группа", typeof(string));
            list.Columns.Add("Номер", typeof(string));
            list.Columns.Add("Стандарт", typeof(string));
            list.Columns.Add("КодГруппы", typeof(int));
            list.Columns.Add("КодПС", typeof(int));
            DataRow[] plps = ws.plds.ПланыПрофСтандарты.Select(PlanFilter);
            foreach (dsSOLBEFEN.псГруппыRow g in psds.псГруппы.Select("", "КодГруппы"))
            {
                bool gsel = plps.Any(r => r["КодПС"] == DBNull.Value && Convert.ToInt32(r["КодГруппыПС"]) == g.Код);
                list.Rows.Add(gsel, g["КодГруппы"].ToString() + " " + g["Группа"].ToString(), "", "", g.Код, DBNull.Value);
                foreach (dsSOLBEFEN.псСтандартыRow s in psds.псСтандарты.Select("КодГруппы = " + g.Код.ToString(), "НомерВГруппе"))
                {
                    bool ssel = plps.Any(r => r["КодПС"] != DBNull.Value && Convert.ToInt32(r["КодПС"]) == s.Код);
                    list.Rows.Add(ssel, "", s["НомерВГруппе"].ToString(), s["НаименованиеСтандарта"].ToString(), g.Код, s.Код);
                }
            }
            list.AcceptChanges();
            grid.DataSource = list;
            grid.Columns["КодГруппы"].Visible = false;
            grid.Columns["КодПС"].Visible = false;
            grid.Columns["sel"].HeaderText = "*";
            grid.Columns["sel"].FillWeight = 8;
            grid.Columns["Номер"].FillWeight = 12;
            foreach (DataGridViewColumn c in grid.Columns) c.ReadOnly = c.Name != "sel";
        }

        private void bOK_Click(object sender, EventArgs e)
        {
            grid.EndEdit();
            // Снятая отметка возвращается, если за стандартом или группой закреплены компетенции
            bool warned = false;
            foreach (DataRow r in list.Select("sel = 0", "", DataViewRowState.ModifiedCurrent))
            {
                string f = r.IsNull("КодПС") ? "КодГруппыПС = " + r["КодГруппы"] : "КодПС = " + r["КодПС"];
                if (ws.plds.ПланыКомпетенцииПрофСтандарты.Select(f).Length == 0) continue;
                if (!warned)
                    MessageBox.Show("За некоторыми профессиональными стандартами, с которых снята отметка, уже есть закрепление компетенций. Сначала уберите их, после измените набор профессиональных стандартов.", "Предупреждение", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                warned = true;
                r["sel"] = true;
            }
            // Группа отмечается вместе с любым отмеченным стандартом
            foreach (DataRow r in list.Select("sel = 1 AND КодПС is not null"))
                foreach (DataRow g in list.Select("КодПС is null AND КодГруппы = " + r["КодГруппы"]))
                    g["sel"] = true;

            foreach (DataRow r in ws.plds.ПланыПрофСтандарты.Select(PlanFilter)) r.Delete();
            object oop = ws.PRow.IsNull("КодАктивногоООП") ? ws.PRow["КодООП"] : ws.PRow["КодАктивногоООП"];
            foreach (DataRow r in list.Select("sel = 1", "КодПС"))
            {
                int gcode = (int)r["КодГруппы"];
                if (ws.plds.псГруппы.FindByКод(gcode) == null) ws.plds.псГруппы.ImportRow(psds.псГруппы.FindByКод(gcode));
                if (!r.IsNull("КодПС") && ws.plds.псСтандарты.FindByКод((int)r["КодПС"]) == null)
                    ws.plds.псСтандарты.ImportRow(psds.псСтандарты.FindByКод((int)r["КодПС"]));
                DataRow[] rs = r.IsNull("КодПС") ? new DataRow[0] : ws.plds.ПланыПрофСтандарты.Select(PlanFilter + " AND КодГруппыПС = " + gcode + " AND КодПС is null");
                dsSOLBEFEN.ПланыПрофСтандартыRow row = rs.Length > 0 ? (dsSOLBEFEN.ПланыПрофСтандартыRow)rs[0] : ws.plds.ПланыПрофСтандарты.NewПланыПрофСтандартыRow();
                row.КодПлана = ws.PRow.Код;
                row.КодГруппыПС = gcode;
                row["КодПС"] = r["КодПС"];
                row["КодООП"] = oop;
                if (rs.Length == 0) ws.plds.ПланыПрофСтандарты.AddПланыПрофСтандартыRow(row);
            }
            DialogResult = DialogResult.OK;
            Close();
        }
    }
}
