using System;
using System.Data;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using DRANOLOR.classes;
using DRANOLOR.ucontrols.GYP;
using Xunit;

namespace DRANOLOR.Tests
{
    public class NPDTests
    {
        /// <summary>Holidays edited in ucNPD offline are saved to Dat\npduni.xml and read back by clsNPD (as the plan editor does).</summary>
        [Fact]
        public void SavedOffline_ReadBackByClsNPD()
        {
            string file = Path.Combine(SOLBEFEN.Global.GetInstallPath(), "Dat", "npduni.xml");
            try
            {
                var uc = new ucNPD();
                uc.FillData(true, false);
                var table = ((DataView)uc.Controls.OfType<DataGridView>().First().DataSource).Table;
                table.Rows.Add(table.NewRow().ItemArray);
                var row = table.Rows[table.Rows.Count - 1];
                row["ДатаНПД"] = new DateTime(2025, 1, 7);
                row["Наименование"] = "Рождество";
                uc.Save();

                var read = clsNPD.FillData(true).Single(r => r.ДатаНПД == new DateTime(2025, 1, 7));
                Assert.Equal("Рождество", read.Наименование);
                Assert.Equal(1, read.Тип);
                Assert.Equal(read.ДатаНПД, read.ДатаТК);
            }
            finally
            {
                File.Delete(file);
            }
        }
    }
}
