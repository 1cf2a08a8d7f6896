/*
 * Covers the holiday list: ucNPD saves it to Dat\npduni.xml under the install path, and
 * clsNPD.FillData reads it back. Without npduni.xml, clsNPD.FillData falls back to npd.xml and
 * npdr.xml. Both tests write into the real install folder and delete their files in finally, even
 * when an assertion fails. A leftover npduni.xml would make the second test read that file instead
 * of the old ones.
 */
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
                // The grid is the first DataGridView placed directly on the control, and its
                // source is a DataView, so rows go into the view's underlying table.
                var table = ((DataView)uc.Controls.OfType<DataGridView>().First().DataSource).Table;
                // NewRow().ItemArray holds a fresh row's default values, and Rows.Add(object[])
                // adds a second new row carrying them, which is then taken as the last row.
                table.Rows.Add(table.NewRow().ItemArray);
                var row = table.Rows[table.Rows.Count - 1];
                row["ДатаНПД"] = new DateTime(2025, 1, 7);
                row["Наименование"] = "Рождество";
                uc.Save();

                // Single throws when the date matches no record or more than one, so a missing
                // save or a duplicated save both fail here.
                var read = clsNPD.FillData(true).Single(r => r.ДатаНПД == new DateTime(2025, 1, 7));
                Assert.Equal("Рождество", read.Наименование);
                // The test never set Тип or ДатаТК on the row, so both values come from the save
                // or from clsNPD's reading.
                Assert.Equal(1, read.Тип);
                Assert.Equal(read.ДатаНПД, read.ДатаТК);
            }
            finally
            {
                // File.Delete raises no error when the file does not exist.
                File.Delete(file);
            }
        }

        /// <summary>Without npduni.xml the old files are read: a row takes its own Тип, with or without a Статус,
        /// else its file's type (npd.xml 0, npdr.xml 1).</summary>
        [Fact]
        public void OldFiles_TypeOfRowElseOfFile()
        {
            string dir = Path.Combine(SOLBEFEN.Global.GetInstallPath(), "Dat");
            string npd = Path.Combine(dir, "npd.xml"), npdr = Path.Combine(dir, "npdr.xml");
            try
            {
                Directory.CreateDirectory(dir);
                // The first element has no Тип, so it takes npd.xml's type 0. The second sets
                // Тип="1", which overrides the file's type.
                File.WriteAllText(npd, "<Документ><НПД Дата=\"2025-01-01\" Наименование=\"Новый год\"/><НПД Дата=\"2025-01-02\" Наименование=\"Рабочий\" Тип=\"1\"/></Документ>");
                // This row has a Статус but no Тип, so it takes npdr.xml's type 1.
                File.WriteAllText(npdr, "<Документ><НПД Дата=\"2025-05-01\" Наименование=\"Праздник\" Статус=\"1\"/></Документ>");

                var read = clsNPD.FillData(true);
                Assert.Equal(0, read.Single(r => r.Наименование == "Новый год").Тип);
                Assert.Equal(1, read.Single(r => r.Наименование == "Рабочий").Тип);
                Assert.Equal(1, read.Single(r => r.Наименование == "Праздник").Тип);
            }
            finally
            {
                File.Delete(npd);
                File.Delete(npdr);
            }
        }
    }
}
