/*
 * Round-trips a made plan through a temporary .plx file and feeds the loaded workspace to plan
 * tabs. It then reads what their DevExpress grid and tree hold. Load saves the plan, reopens it as
 * a new workspace, calls SetExtentionTable and deletes the file. Find searches the control tree
 * for the first control of the requested type.
 */
using System;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using DevExpress.XtraGrid;
using DevExpress.XtraGrid.Views.Grid;
using DevExpress.XtraTreeList;
using DRANOLOR.ucontrols;
using SOLBEFEN;
using Xunit;

namespace DRANOLOR.Tests
{
    /// <summary>Plan tabs fed a plan loaded from a .plx file, as the example program joins them.</summary>
    public class PlanTabsTests
    {
        static clsWorkSpace Load(clsWorkSpace made)
        {
            // The "N"-formatted Guid gives each call its own file name, so tests running side by
            // side cannot overwrite each other's file.
            string file = Path.Combine(Path.GetTempPath(), "dranolor_" + Guid.NewGuid().ToString("N") + ".plx");
            try
            {
                Assert.True(made.SaveToFile(file));
                // The file is deleted in finally once this constructor has returned, so nothing
                // done with the returned workspace may read it again.
                var ws = new clsWorkSpace(file, true, "", "", "", true);
                ws.SetExtentionTable();
                return ws;
            }
            finally { File.Delete(file); }
        }

        /// <summary>
        /// Tests the control itself first, then its children in order, recursing into each one, so
        /// the result is the first match in depth-first order. It returns null when nothing
        /// matches.
        /// </summary>
        static T Find<T>(Control c) where T : Control =>
            c as T ?? c.Controls.Cast<Control>().Select(Find<T>).FirstOrDefault(x => x != null);

        [Fact]
        public void ucKP_ShowsCourseWorksOfThePlan()
        {
            // Математика has controls 1 and 4, Физика only 1, and Химия only 5. Only the first and
            // last show up, with kinds 4 and 5, because Физика has no kind other than the exam.
            var ws = Load(Plans.Make("kp", ("Математика", new[] { 1, 4 }), ("Физика", new[] { 1 }), ("Химия", new[] { 5 })));
            var uc = new ucKP();
            uc.FillData(ws);
            var view = (GridView)Find<GridControl>(uc).MainView;
            // Rows are taken as the view lists them, and both checks sort before comparing, so the
            // view's row order does not matter.
            var rows = Enumerable.Range(0, view.DataRowCount).Select(i => view.GetDataRow(i)).ToList();
            Assert.Equal(new[] { "Математика", "Химия" }, rows.Select(r => (string)r["Название"]).OrderBy(s => s).ToArray());
            Assert.Equal(new[] { 4, 5 }, rows.Select(r => (int)r["КодВидаРаботы"]).OrderBy(k => k).ToArray());
        }

        /// <summary>A plan uses only some control kinds; the other kinds have no column in the list.</summary>
        [Fact]
        public void ucListDisc_ShowsDisciplinesWithTheirControls()
        {
            var ws = Load(Plans.Make("list", ("Математика", new[] { 1 }), ("Физика", new[] { 2 })));
            var uc = new ucListDisc();
            uc.FillData(ws, null);
            var tree = Find<TreeList>(uc);
            var nodes = tree.Nodes.ToList();
            Assert.Equal(new[] { "Математика", "Физика" }, nodes.Select(n => (string)n["Дисциплина"]).ToArray());
            // Математика's exam (kind 1) fills its Эк column, and Физика's kind 2 fills За.
            Assert.Equal("1", nodes[0]["Эк"]);
            Assert.Equal("1", nodes[1]["За"]);
            // No discipline has a control for ЗаО, so the tree has no such column and the indexer
            // returns null.
            Assert.Null(tree.Columns["ЗаО"]);
        }
    }
}
