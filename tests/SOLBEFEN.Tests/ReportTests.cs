/*
 * Opens the shared XML plan through a clsWorkSpace, adds a competence indicator under УК-1 linked
 * to Математика, and builds the indicators report into a temporary folder. The single .docx in
 * that folder is then searched as text. The second test checks LastDateIm on a schedule filled for
 * course 1 only.
 */
using System;
using System.IO;
using System.Linq;
using SOLBEFEN;
using Xunit;

namespace SOLBEFEN.Tests
{
    /// <summary>A report built offline from a plan through the FastReport stand-in and its export read back.</summary>
    public class ReportTests
    {
        [Fact]
        public void CreateFReportIndicators_ExportsCompetenceIndicatorsAndDisciplines()
        {
            // A folder of its own, so the report is the only .docx that GetFiles can find.
            string dir = Path.Combine(Path.GetTempPath(), "solbefen_test_" + Guid.NewGuid().ToString("N"));
            Directory.CreateDirectory(dir);
            string file = Path.Combine(dir, "plan.xml");
            File.WriteAllText(file, XmlImportTests.Plan);
            try
            {
                var ws = new clsWorkSpace(file, true, "", "", "", true);
                var uk = ws.plds.ПланыКомпетенции.Single(r => r.ШифрКомпетенции == "УК-1");
                var ind = ws.plds.ПланыКомпетенции.NewПланыКомпетенцииRow();
                // КодРодителя places the indicator under УК-1.
                ind.КодПлана = ws.PRow.Код; ind.КодРодителя = uk.Код; ind.Номер = 1; ind.Категория = "Системное мышление";
                ind.ШифрКомпетенции = "УК-1.1"; ind.Наименование = "Анализирует задачу";
                ws.plds.ПланыКомпетенции.AddПланыКомпетенцииRow(ind);
                var link = ws.plds.ПланыКомпетенцииДисциплины.NewПланыКомпетенцииДисциплиныRow();
                link.КодКомпетенции = ind.Код;
                link.КодСтроки = ws.plds.ПланыСтроки.Single(r => r.Дисциплина == "Математика").Код;
                ws.plds.ПланыКомпетенцииДисциплины.AddПланыКомпетенцииДисциплиныRow(link);

                // An empty string means the report was built.
                Assert.Equal("", ws.CreateFReportIndicators(dir));
                string text = File.ReadAllText(Directory.GetFiles(dir, "*.docx").Single());
                // "очная" and 2024 come from ФормаОбучения and ГодНачалаПодготовки in the plan.
                Assert.Contains("Форма обучения: очная. Год начала подготовки: 2024", text);
                Assert.Contains("УК-1 Способен осуществлять поиск и анализ информации", text);
                Assert.Contains("УК-1.1 Анализирует задачу", text);
                Assert.Contains("Математика", text);
                Assert.Contains("[данные отсутствуют]", text); // no ОПК/ПК rows: the placeholder row
            }
            finally
            {
                // The recursive delete removes both the plan and the report.
                Directory.Delete(dir, true);
            }
        }

        [Fact]
        public void LastDateIm_EndOfCourseWhoseNextCourseHasNoGraphYet()
        {
            var ws = PlanFileTests.NewPlan(out _);
            // Only course 1 of the four has its graph filled: term 1 from week 1, term 2 from week 23.
            foreach (byte sem in new byte[] { 1, 2 })
            {
                var c = ws.plds.ПланыГрафикиЯчейки.NewПланыГрафикиЯчейкиRow();
                c.КодГрафика = ws.PRow.КодГрафика; c.Курс = 1; c.Семестр = sem; c.НомерНедели = 1; c.НомерЧастиНедели = 1;
                c.КоличествоЧастейВНеделе = 1; c.НомерПервойНедели = (short)(sem == 1 ? 1 : 23); c.КодВидаДеятельности = 1;
                ws.plds.ПланыГрафикиЯчейки.AddПланыГрафикиЯчейкиRow(c);
            }
            // 1 February 2025 is the day before week 23 if week 1 starts on 1 September 2024,
            // since 22 weeks (154 days) later is 2 February 2025.
            Assert.Equal(new DateTime(2025, 2, 1), ws.LastDateIm(1, 1, 2024));
            // Course 2 has no week-1 cells, so course 1 ends the day before the default 1 September.
            Assert.Equal(new DateTime(2025, 8, 31), ws.LastDateIm(1, 2, 2024));
        }
    }
}
