/*
 * Checks how clsChangeObj rates a single handbook replacement through IsCorrect, and how
 * ucChangeObjects turns the rows of its grid into the list it passes to its Start callback. The
 * second test finds the control's inner grid and tool strip by name and fills the grid's DataTable
 * directly. It then clicks the start button, so it depends on those control names and on the
 * table's column order.
 */
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Windows.Forms;
using DevExpress.XtraGrid;
using DRANOLOR.classes;
using Xunit;

namespace DRANOLOR.Tests
{
    /// <summary>Which handbook replacements (ucChangeObjects' list) the plans take: 1 change, -1 cleared, 0 none.</summary>
    public class ChangeObjTests
    {
        /// <summary>
        /// Each case gives the handbook name, the old and new identifiers, a discipline code and
        /// name, and the expected result. The two ГодНачалаПодготовки cases differ only in "20x4"
        /// against "2024", which gives 0 against 1.
        /// </summary>
        [Theory]
        [InlineData("СправочникВидыРабот", 1, 2, 7, "Физика", 1)]
        [InlineData("СправочникВидыРабот", 2, 2, 7, "Физика", 0)]
        [InlineData("Кафедры", 3, null, 7, "Физика", -1)]
        [InlineData("ГодНачалаПодготовки", "2020", "20x4", 0, "", 0)]
        [InlineData("ГодНачалаПодготовки", "2020", "2024", 0, "", 1)]
        [InlineData("Кафедры", 3, null, 0, "", -1)]
        [InlineData("СправочникВидыРабот", 3, null, 0, "", 0)]
        [InlineData("ООП", null, 5, 0, "", 0)]
        public void IsCorrect_Rules(string name, object id1, object id2, int disc, string discName, int expected)
        {
            Assert.Equal(expected, new clsChangeObj(name, "Код", id1, id2, disc, discName).IsCorrect());
        }

        /// <summary>Two kinds of work swapped with each other in the list: the plans take both as a swap, neither as a one-way change.</summary>
        [Fact]
        public void SwappedWorkKinds_AreNotOneWay()
        {
            var uc = new ucChangeObjects();
            // The grid's DataSource is cast to DataTable, so the rows added below follow its
            // column order: handbook, key field, old code, new code.
            var list = (DataTable)uc.Controls.Find("gcChngObj", true).OfType<GridControl>().Single().DataSource;
            list.Rows.Add("СправочникВидыРабот", "Код", 101, 102);
            // Together with the row above, 101→102 and 102→101 make the pair that must count as a
            // swap.
            list.Rows.Add("СправочникВидыРабот", "Код", 102, 101);
            List<clsChangeObj> taken = null;
            // The callback keeps the list and ignores the second argument.
            uc.Start = (l, op) => taken = l;
            // The list is read right after PerformClick, so the test relies on Start being called
            // during the click itself.
            uc.Controls.Find("toolStrip1", true).OfType<ToolStrip>().Single().Items["tsbStart"].PerformClick();
            Assert.Equal(2, taken.Count);
            Assert.All(taken, o => Assert.False(o.OneWay));
        }
    }
}
