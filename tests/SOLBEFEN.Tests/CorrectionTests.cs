using System.Linq;
using SOLBEFEN;
using Xunit;

namespace SOLBEFEN.Tests
{
    /// <summary>The Correction passes LoadFromFile runs over a plan read from .plx.</summary>
    public class CorrectionTests
    {
        [Fact]
        public void LoadFromFile_RepairsRowsAndFillsDistributedPracticeWeeks()
        {
            var ws = PlanFileTests.NewPlan(out var block);
            // A discipline carrying practice-only fields and an unknown department.
            var disc = PlanFileTests.AddRow(ws, block, "Математика", 2);
            disc.ВидПрактики = 6; disc.РассредПрактика = true; disc.КодКафедры = 999;
            PlanFileTests.AddHours(ws, disc.Код, 1, 101, 36);
            PlanFileTests.AddHours(ws, disc.Код, 1, 50, 1).Переаттестовано = true; // reattested credits are dropped
            PlanFileTests.AddHours(ws, disc.Код, 1, 50, 3); // its credits give the practice no weeks
            // A distributed practice of 2 credits (36 h each): 72 h = 1 week (54 h) and 2 days (9 h).
            var pr = PlanFileTests.AddRow(ws, block, "Учебная практика", 3);
            pr.ВидПрактики = 6; pr.РассредПрактика = true; pr.ЧасовВЗЕТ = 36;
            PlanFileTests.AddHours(ws, pr.Код, 2, 50, 2);

            var ws2 = PlanFileTests.SaveAndLoad(ws);
            var d2 = ws2.plds.ПланыСтроки.Single(r => r.Дисциплина == "Математика");
            Assert.True(d2.IsВидПрактикиNull());
            Assert.False(d2.РассредПрактика);
            Assert.True(d2.IsКодКафедрыNull());
            Assert.Equal(new[] { 50, 101 }, ws2.plds.ПланыНовыеЧасы.Where(h => h.КодОбъекта == d2.Код).Select(h => h.КодВидаРаботы).OrderBy(k => k).ToArray());
            var p2 = ws2.plds.ПланыСтроки.Single(r => r.Дисциплина == "Учебная практика");
            var weeks = ws2.plds.ПланыНовыеЧасы.Single(h => h.КодОбъекта == p2.Код && h.КодВидаРаботы == 51);
            Assert.Equal(2, weeks.Семестр);
            Assert.Equal(1f, weeks.Недель);
            Assert.Equal(2f, weeks.Дней);
            // A second load does not add the weeks again.
            var ws3 = PlanFileTests.SaveAndLoad(ws2);
            Assert.Single(ws3.plds.ПланыНовыеЧасы.Where(h => h.КодВидаРаботы == 51));
        }

        [Fact]
        public void LoadFromFile_GivesElectivePracticesOfOneGroupTheSameWeeks()
        {
            var ws = PlanFileTests.NewPlan(out var block);
            // Two distributed practices to choose from (ВидОбъекта 2) under one elective group.
            var group = PlanFileTests.AddRow(ws, block, "Практики по выбору", 5);
            foreach (string name in new[] { "Практика А", "Практика Б" })
            {
                var pr = PlanFileTests.AddRow(ws, block, name, 3);
                pr.ВидОбъекта = 2; pr.КодРодителя = group.Код; pr.РассредПрактика = true;
                PlanFileTests.AddHours(ws, pr.Код, 2, (int)clsWorkSpace.EduFormat.Практика, 3);
            }
            var ws2 = PlanFileTests.SaveAndLoad(ws);
            // 3 units at 1.5 a week give each 2 weeks; pushing them to the other practice ends once nothing changes.
            var weeks = ws2.plds.ПланыНовыеЧасы.Where(h => h.КодВидаРаботы == (int)clsWorkSpace.EduFormat.ПрактикаВНедели).ToList();
            Assert.Equal(2, weeks.Count);
            Assert.All(weeks, h => { Assert.Equal(2f, h.Недель); Assert.Equal(0f, h.Дней); });
        }

        [Fact]
        public void LoadFromFile_PlanWithoutAppVersion_Loads()
        {
            var ws = PlanFileTests.NewPlan(out var block);
            ws.PRow.SetНомерВерсииПриложенияNull();
            PlanFileTests.AddRow(ws, block, "Математика", 2);
            var ws2 = PlanFileTests.SaveAndLoad(ws);
            Assert.Equal("Математика", ws2.plds.ПланыСтроки.Single().Дисциплина);
        }
    }
}
