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
        [Fact]
        public void SaveToFile_LoadFromFile_KeepsRows()
        {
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
            var g = ws.plds.ПланыНовыеГрафики.NewПланыНовыеГрафикиRow();
            g.КоличествоЧастейВНеделе = 1;
            ws.plds.ПланыНовыеГрафики.AddПланыНовыеГрафикиRow(g);
            p.КодГрафика = g.Код;
            ws.plds.Планы.AddПланыRow(p);
            var vz = ws.plds.ВыбранныеВидыРабот.NewВыбранныеВидыРаботRow();
            vz.КодПлана = p.Код;
            vz.КодВидаРабот = 101;
            ws.plds.ВыбранныеВидыРабот.AddВыбранныеВидыРаботRow(vz);
            var block = ws.AddNewBlock(0, p.Код, 0, 1, 2, false, 1000, "Б1", "Дисциплины", 1);
            foreach (string name in new[] { "Математика", "Физика" })
            {
                var d = ws.plds.ПланыСтроки.NewПланыСтрокиRow();
                d.КодПлана = p.Код;
                d.КодБлока = block.Код;
                d.Дисциплина = name;
                d.ТипОбъекта = 2;
                ws.plds.ПланыСтроки.AddПланыСтрокиRow(d);
                var h = ws.plds.ПланыНовыеЧасы.NewПланыНовыеЧасыRow();
                h.КодОбъекта = d.Код; h.Курс = 1; h.Семестр = 1; h.КодВидаРаботы = 101; h.КодТипаЧасов = 1; h.Количество = 36;
                ws.plds.ПланыНовыеЧасы.AddПланыНовыеЧасыRow(h);
                h = ws.plds.ПланыНовыеЧасы.NewПланыНовыеЧасыRow();
                h.КодОбъекта = d.Код; h.Курс = 1; h.Семестр = 2; h.КодВидаРаботы = 1; h.КодТипаЧасов = 1; h.Количество = 1;
                ws.plds.ПланыНовыеЧасы.AddПланыНовыеЧасыRow(h);
            }
            string file = Path.Combine(Path.GetTempPath(), "solbefen_test_" + Guid.NewGuid().ToString("N") + ".plx");
            try
            {
                Assert.True(ws.SaveToFile(file));
                var info = new RUPInfo(file, null, false, false);
                Assert.False(info.FError, info.Message);
                Assert.Equal((int)clsWorkSpace.DataBase.EducationLevel.Бакалавриат, info.EduForm);
                Assert.Equal("2024-2025", info.Year);
                var ws2 = new clsWorkSpace(true, (int)clsWorkSpace.DataBase.EducationLevel.Бакалавриат, 3.5f, "", "", "", true, null);
                ws2.LoadFromFile(file);
                Assert.Equal("2024-2025", ws2.PRow.УчебныйГод);
                Assert.Equal(new[] { "Математика", "Физика" }, ws2.plds.ПланыСтроки.Select(r => r.Дисциплина).OrderBy(s => s).ToArray());
                Assert.Equal(4, ws2.plds.ПланыНовыеЧасы.Count);
                Assert.Equal(72f, ws2.plds.ПланыНовыеЧасы.Where(r => r.КодВидаРаботы == 101).Sum(r => r.Количество));
            }
            finally
            {
                File.Delete(file);
            }
        }
    }
}
