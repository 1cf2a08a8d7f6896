using System.Linq;
using System.Windows.Forms;
using DevExpress.XtraTreeList;
using DRANOLOR.ucontrols;
using SOLBEFEN;
using Xunit;

namespace DRANOLOR.Tests
{
    /// <summary>The standards of a competence (ucPSInfo) over the set its import gives.</summary>
    public class PSInfoTests
    {
        /// <summary>The import's set (no local base here) is handed a standard down to one characteristic, which the
        /// competence links; the tree shows it ticked, and the tick is read back from the set, carried to its function.</summary>
        [Fact]
        public void ShowsStandardsTreeAndReadsTicksBack()
        {
            var ws = Plans.Make("ps", ("Математика", new[] { 1 }));
            var cmp = ws.plds.ПланыКомпетенции.NewПланыКомпетенцииRow();
            cmp.КодПлана = ws.PRow.Код; cmp.ШифрКомпетенции = "ОПК-1";
            ws.plds.ПланыКомпетенции.AddПланыКомпетенцииRow(cmp);
            var link = ws.plds.ПланыКомпетенцииПрофСтандарты.NewПланыКомпетенцииПрофСтандартыRow();
            link.КодКомпетенции = cmp.Код; link.КодХФ = 11;
            ws.plds.ПланыКомпетенцииПрофСтандарты.AddПланыКомпетенцииПрофСтандартыRow(link);
            var uc = new ucPSInfo();
            uc.FillData(ws, cmp);
            var ps = (dsSOLBEFEN)typeof(ucPSInfo).GetField("psds", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance).GetValue(uc);
            ps.псГруппы.Rows.Add(3, "Образование", "01");
            ps.псСтандарты.Rows.Add(7, null, 3, null, null, null, "Педагог", false, "001");
            ps.псОбобщенныеФункции.Rows.Add(8, 7, "Обучение", null, null, null, "A");
            ps.псФункции.Rows.Add(9, 8, "Преподавание", "A/01.6");
            ps.псХарактеристикиФункций.Rows.Add(11, 9, "Проведение занятий", 1, "1");
            ((CheckBox)uc.Controls.Find("chkShowAll", true).Single()).Checked = true;
            var tree = (TreeList)uc.Controls.Find("tList", true).Single();
            var standard = tree.Nodes.Single().Nodes.Single();
            Assert.Equal("Педагог", standard["Наименование"]);
            var characteristic = standard.Nodes.Single().Nodes.Single().Nodes.Single();
            Assert.Equal("Проведение занятий", characteristic["Наименование"]);
            Assert.True((bool)characteristic[0]);
            Assert.True((bool)ps.псФункции.FindByКод(9)["sel"]);
            Assert.False((bool)ps.псСтандарты.FindByКод(7)["sel"]);
        }

        /// <summary>The plan's standards (groups and standards only): a click on a standard's tick cell ticks it and its
        /// group, and the standard is read back as the plan's choice.</summary>
        [Fact]
        public void ClickOnTickCellTicksStandardAndItsGroup()
        {
            var ws = Plans.Make("ps", ("Математика", new[] { 1 }));
            var uc = new ucPSInfo { Dock = DockStyle.Fill };
            var form = new Form { Width = 900, Height = 400 };
            form.Controls.Add(uc);
            uc.FillData(ws, true, false);
            var ps = (dsSOLBEFEN)typeof(ucPSInfo).GetField("psds", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance).GetValue(uc);
            ps.псГруппы.Rows.Add(3, "Образование", "01");
            ps.псСтандарты.Rows.Add(7, null, 3, null, null, null, "Педагог", false, "001");
            ((CheckBox)uc.Controls.Find("chkShowAll", true).Single()).Checked = true;
            form.Show();
            try
            {
                TreeView tree = (TreeList)uc.Controls.Find("tList", true).Single();
                tree.Nodes[0].Expand();
                var label = tree.Nodes[0].Nodes[0].Bounds;
                typeof(Control).GetMethod("OnMouseUp", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance)
                    .Invoke(tree, new object[] { new MouseEventArgs(MouseButtons.Left, 1, label.X + 3, label.Y + label.Height / 2, 0) });
                Assert.True((bool)ps.псСтандарты.FindByКод(7)["sel"]);
                Assert.True((bool)ps.псГруппы.FindByКод(3)["sel"]);
                Assert.Equal(ps.псСтандарты.FindByКод(7), uc.GetObjects().Single());
            }
            finally { form.Close(); }
        }
    }
}
