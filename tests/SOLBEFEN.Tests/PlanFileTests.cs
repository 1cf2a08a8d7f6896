/*
 * Builds an offline plan in a clsWorkSpace, writes it to a temporary .plx with SaveToFile, reads
 * it into a second workspace with LoadFromFile, and compares the two. NewPlan, AddRow, AddHours
 * and SaveAndLoad are internal so that other test classes build their plans the same way. The
 * order is NewPlan first, then rows in its block, then hours keyed by a row's Код. The tests check
 * that rows and hours survive the round trip, that a deletion is saved, and that a schedule is
 * imported from another plan file.
 */
using System;
using System.IO;
using System.Linq;
using SOLBEFEN;
using Xunit;

namespace SOLBEFEN.Tests
{
    /// <summary>A plan made offline through clsWorkSpace is saved as .plx and read back.</summary>
    public class PlanFileTests
    {
        /// <summary>An offline bachelor plan, 2024-2025, with one block; disciplines are added by the tests.</summary>
        internal static clsWorkSpace NewPlan(out dsSOLBEFEN.ПланыЦиклыRow block)
        {
            // SaveAndLoad builds its second workspace with these same arguments, so the loaded
            // plan meets the same settings.
            var ws = new clsWorkSpace(true, (int)clsWorkSpace.DataBase.EducationLevel.Бакалавриат, 3.5f, "", "", "", true, null);
            var p = ws.plds.Планы.NewПланыRow();
            p.ИмяФайла = "test";
            p.УчебныйГод = "2024-2025";
            p.КодУровняОбразования = (int)clsWorkSpace.DataBase.EducationLevel.Бакалавриат;
            p.ТипГОСа = 3.5f;
            p.СеместровНаКурсе = 2;
            p.ЧислоКурсов = 4;
            p.ЧислоСессий = 0;
            p.КодФормыОбучения = 1;
            p.НомерВерсииПриложения = 40223;
            // The schedule row is added before the plan row, and the plan takes its Код as
            // КодГрафика.
            var g = ws.plds.ПланыНовыеГрафики.NewПланыНовыеГрафикиRow();
            g.КоличествоЧастейВНеделе = 1;
            ws.plds.ПланыНовыеГрафики.AddПланыНовыеГрафикиRow(g);
            p.КодГрафика = g.Код;
            ws.plds.Планы.AddПланыRow(p);
            var vz = ws.plds.ВыбранныеВидыРабот.NewВыбранныеВидыРаботRow();
            vz.КодПлана = p.Код;
            vz.КодВидаРабот = 101;
            ws.plds.ВыбранныеВидыРабот.AddВыбранныеВидыРаботRow(vz);
            // The block comes back through out so that AddRow can file disciplines under it.
            block = ws.AddNewBlock(0, p.Код, 0, 1, 2, false, 1000, "Б1", "Дисциплины", 1);
            return ws;
        }

        /// <summary>
        /// The row is added to the table before it is returned, so fields a caller sets afterwards
        /// change that same table row.
        /// </summary>
        internal static dsSOLBEFEN.ПланыСтрокиRow AddRow(clsWorkSpace ws, dsSOLBEFEN.ПланыЦиклыRow block, string name, int type)
        {
            var d = ws.plds.ПланыСтроки.NewПланыСтрокиRow();
            d.КодПлана = ws.PRow.Код;
            d.КодБлока = block.Код;
            d.Дисциплина = name;
            d.ТипОбъекта = type;
            ws.plds.ПланыСтроки.AddПланыСтрокиRow(d);
            return d;
        }

        /// <summary>
        /// Course and hour type are always 1; only the semester, work kind and amount vary. The row
        /// is returned so a caller can set more fields on it.
        /// </summary>
        internal static dsSOLBEFEN.ПланыНовыеЧасыRow AddHours(clsWorkSpace ws, int obj, byte sem, int work, float value)
        {
            var h = ws.plds.ПланыНовыеЧасы.NewПланыНовыеЧасыRow();
            h.КодОбъекта = obj; h.Курс = 1; h.Семестр = sem; h.КодВидаРаботы = work; h.КодТипаЧасов = 1; h.Количество = value;
            ws.plds.ПланыНовыеЧасы.AddПланыНовыеЧасыRow(h);
            return h;
        }

        /// <summary>Saves the plan to a temporary .plx, reads it back into a new offline workspace.</summary>
        internal static clsWorkSpace SaveAndLoad(clsWorkSpace ws, Action<string> checkFile = null)
        {
            // The GUID in "N" form gives each call its own file name, so tests do not overwrite
            // each other's plans.
            string file = Path.Combine(Path.GetTempPath(), "solbefen_test_" + Guid.NewGuid().ToString("N") + ".plx");
            try
            {
                Assert.True(ws.SaveToFile(file));
                // Lets a caller inspect the saved file before it is deleted.
                checkFile?.Invoke(file);
                var ws2 = new clsWorkSpace(true, (int)clsWorkSpace.DataBase.EducationLevel.Бакалавриат, 3.5f, "", "", "", true, null);
                ws2.LoadFromFile(file);
                return ws2;
            }
            finally
            {
                // Runs even when saving, loading or the callback fails, so no temporary plan is
                // left behind.
                File.Delete(file);
            }
        }

        [Fact]
        public void SaveToFile_LoadFromFile_KeepsRows()
        {
            var ws = NewPlan(out var block);
            foreach (string name in new[] { "Математика", "Физика" })
            {
                var d = AddRow(ws, block, name, 2);
                // Two disciplines with two hour rows each give the 4 rows checked below, and 36 +
                // 36 = 72 hours under work kind 101.
                AddHours(ws, d.Код, 1, 101, 36);
                AddHours(ws, d.Код, 2, 1, 1);
            }
            var ws2 = SaveAndLoad(ws, file =>
            {
                // RUPInfo reads the saved .plx directly, and its fields must match what NewPlan
                // wrote.
                var info = new RUPInfo(file, null, false, false);
                Assert.False(info.FError, info.Message);
                Assert.Equal((int)clsWorkSpace.DataBase.EducationLevel.Бакалавриат, info.EduForm);
                Assert.Equal("2024-2025", info.Year);
            });
            Assert.Equal("2024-2025", ws2.PRow.УчебныйГод);
            Assert.Equal(new[] { "Математика", "Физика" }, ws2.plds.ПланыСтроки.Select(r => r.Дисциплина).OrderBy(s => s).ToArray());
            Assert.Equal(4, ws2.plds.ПланыНовыеЧасы.Count);
            Assert.Equal(72f, ws2.plds.ПланыНовыеЧасы.Where(r => r.КодВидаРаботы == 101).Sum(r => r.Количество));
        }

        [Fact]
        public void SaveToFile_AfterACompetenceIsDeleted_KeepsTheOthers()
        {
            var ws = NewPlan(out _);
            foreach (string code in new[] { "УК-1", "УК-2" })
            {
                var c = ws.plds.ПланыКомпетенции.NewПланыКомпетенцииRow();
                c.КодПлана = ws.PRow.Код; c.ШифрКомпетенции = code; c.Наименование = code;
                ws.plds.ПланыКомпетенции.AddПланыКомпетенцииRow(c);
            }
            var ws2 = SaveAndLoad(ws);
            // The row is deleted in the loaded copy, which is then saved again; only УК-2 may
            // remain, so the deletion is written and the other row is kept.
            ws2.plds.ПланыКомпетенции.Single(c => c.ШифрКомпетенции == "УК-1").Delete();
            var ws3 = SaveAndLoad(ws2);
            Assert.Equal(new[] { "УК-2" }, ws3.plds.ПланыКомпетенции.Select(c => c.ШифрКомпетенции).ToArray());
        }

        [Fact]
        public void ImportGrafFromPlan_TakesScheduleOfLaterStandardPlanFile()
        {
            // An SPO plan of standard 4 whose parameters leave the schedule type unset.
            var src = NewPlan(out _);
            // This plan differs from NewPlan only in level 6, standard 4 and its single schedule
            // cell.
            src.PRow.КодУровняОбразования = 6;
            src.PRow.ТипГОСа = 4f;
            var cell = src.plds.ПланыГрафикиЯчейки.NewПланыГрафикиЯчейкиRow();
            cell.КодГрафика = src.PRow.КодГрафика; cell.Курс = 1; cell.Семестр = 1; cell.НомерПервойНедели = 1;
            cell.НомерНедели = 1; cell.НомерЧастиНедели = 1; cell.КоличествоЧастейВНеделе = 1; cell.КодВидаДеятельности = 1;
            src.plds.ПланыГрафикиЯчейки.AddПланыГрафикиЯчейкиRow(cell);
            string file = Path.Combine(Path.GetTempPath(), "solbefen_test_" + Guid.NewGuid().ToString("N") + ".plx");
            try
            {
                Assert.True(src.SaveToFile(file));
                var ws = NewPlan(out _);
                ws.PRow.КодУровняОбразования = 6;
                // The target plan gets an empty parameters row of its own.
                var par = ws.plds.ПараметрыПлана.NewПараметрыПланаRow();
                par.КодПлана = ws.PRow.Код;
                ws.plds.ПараметрыПлана.AddПараметрыПланаRow(par);
                ws.ImportGrafFromPlan(file);
                // The one source cell arrives with its activity code.
                Assert.Equal(1, ws.plds.ПланыГрафикиЯчейки.Single().КодВидаДеятельности);
            }
            finally
            {
                File.Delete(file);
            }
        }
    }
}
