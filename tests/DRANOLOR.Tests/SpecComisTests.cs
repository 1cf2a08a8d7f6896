using System.Data;
using System.Linq;
using System.Windows.Forms;
using DevExpress.XtraGrid;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Views.Grid;
using DRANOLOR.ucontrols;
using Xunit;

namespace DRANOLOR.Tests
{
    /// <summary>The state-attestation commissions tab (ucSpecComis in ГИА mode); clicks go through the grid's own mouse handling.</summary>
    public class SpecComisTests
    {
        /// <summary>Commissions of two types each show their member under their own type; a kind change changes the member.</summary>
        [Fact]
        public void CommissionsOfTwoTypesShowTheirMembers()
        {
            var ws = GiaPlan("gia");
            var uc = new ucSpecComis();
            uc.FillData(ws, 0);
            uc.AddSpecComis(1);
            uc.AddSpecComis(2);
            var view = (GridView)uc.Controls.Find("gcSpecComis", true).OfType<GridControl>().Single().MainView;
            var rows = Enumerable.Range(0, view.DataRowCount).Select(i => view.GetDataRow(i)).OrderBy(r => r["Тип"]).ToList();
            Assert.Equal(new[] { 1, 2 }, rows.Select(r => (int)r["Тип"]).ToArray());
            Assert.All(rows, r => Assert.Equal("Член комиссии", r["Наименование"]));
            Assert.Equal("", ws.AddMemberGIA(1, 1, 59, 0, (SOLBEFEN.dsSOLBEFEN.ПланыРазбиенияRow)rows[0]));
            Assert.Equal(2, ws.plds.ПланыРазбиения.Count);
            Assert.Equal(59, rows[0]["КодВидаРаботы"]);
        }

        /// <summary>Hours typed for a member counted per subgroup (kind 59) go to the subgroup normative, none per student.</summary>
        [Fact]
        public void HoursOfASubgroupMemberGoToTheSubgroupNormative()
        {
            var ws = GiaPlan("giahours");
            var uc = new ucSpecComis();
            uc.FillData(ws, 0);
            uc.AddSpecComis(1);
            var view = (GridView)uc.Controls.Find("gcSpecComis", true).OfType<GridControl>().Single().MainView;
            var member = (SOLBEFEN.dsSOLBEFEN.ПланыРазбиенияRow)view.GetDataRow(0);
            Assert.Equal("", ws.AddMemberGIA(1, 1, 59, 0, member));
            uc.FillData(ws, 0);
            view.SetRowCellValue(Enumerable.Range(0, view.DataRowCount).First(i => view.GetDataRow(i) == member), "Часов", 4m);
            Assert.Equal(4.0, member.НормативНаПодгр);
            Assert.Equal(0.0, member.НормативНаСтуд);
        }

        /// <summary>A plan whose ГИА row the tab's commissions hang on.</summary>
        static SOLBEFEN.clsWorkSpace GiaPlan(string name)
        {
            var ws = Plans.Make(name, ("Математика", new[] { 1 }));
            var gia = ws.plds.ПланыСтроки.NewПланыСтрокиRow();
            gia.КодПлана = ws.PRow.Код; gia.Дисциплина = "Государственная итоговая аттестация"; gia.ТипОбъекта = 6;
            ws.plds.ПланыСтроки.AddПланыСтрокиRow(gia);
            ws.SetExtentionTable();
            return ws;
        }

        /// <summary>After a member is deleted with its delete cell, a click on another member's name cell deletes nothing;
        /// its own delete cell then deletes it.</summary>
        [Fact]
        public void ClickAfterDeletionIsSeenOnTheCellClicked()
        {
            var ws = GiaPlan("giaclick");
            var uc = new ucSpecComis { Dock = DockStyle.Fill };
            var form = new Form { Width = 900, Height = 500 };
            form.Controls.Add(uc);
            uc.FillData(ws, 0);
            form.Show();
            try
            {
                uc.AddSpecComis(1);
                uc.AddComisMember();
                var gc = uc.Controls.Find("gcSpecComis", true).OfType<GridControl>().Single();
                var view = (GridView)gc.MainView;
                var members = Enumerable.Range(0, view.DataRowCount).Select(i => view.GetDataRow(i)).Where(r => (int)r["Тип"] == 1).ToList();
                members[0]["Наименование"] = "A"; members[1]["Наименование"] = "B";
                var grid = gc.Controls.OfType<DataGridView>().Single();
                Click(grid, "A", "Delete");
                Assert.Equal(DataRowState.Detached, members[0].RowState);
                Click(grid, "B", "Наименование");
                Assert.NotEqual(DataRowState.Detached, members[1].RowState);
                Click(grid, "B", "Delete");
                Assert.Equal(DataRowState.Detached, members[1].RowState);
            }
            finally { form.Close(); }
        }

        /// <summary>A left click in the middle of the named member's cell; the confirmation is answered Yes.</summary>
        static void Click(DataGridView grid, string name, string field)
        {
            Application.DoEvents();
            int Col(string f) => grid.Columns.Cast<DataGridViewColumn>().First(c => (c.Tag as GridColumn)?.FieldName == f).Index;
            int row = Enumerable.Range(0, grid.RowCount).First(r => name.Equals(grid.Rows[r].Cells[Col("Наименование")].Value));
            var cell = grid.GetCellDisplayRectangle(Col(field), row, false);
            var e = new MouseEventArgs(MouseButtons.Left, 1, cell.X + cell.Width / 2, cell.Y + cell.Height / 2, 0);
            using (var timer = new Timer { Interval = 100 })
            {
                timer.Tick += (s, a) => { foreach (Form f in Application.OpenForms) if (f.Modal) { f.DialogResult = DialogResult.Yes; return; } };
                timer.Start();
                foreach (var m in new[] { "OnMouseDown", "OnMouseUp", "OnClick" })
                    typeof(Control).GetMethod(m, System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance).Invoke(grid, new object[] { e });
            }
        }
    }
}
