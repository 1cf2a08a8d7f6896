/*
 * Builds an offline bachelor workspace in memory. It holds one plan row with its schedule and
 * parameter rows, one chosen work kind, one block, and a discipline row for each argument with its
 * hours. The schedule row is added before the plan row so that its Код can be set in the plan's
 * КодГрафика. Every hours row is in course 1, semester 1. The discipline gets 36 hours of kind
 * 101, plus a quantity of 1 for each of its control kinds.
 */
using System.Linq;
using SOLBEFEN;

namespace DRANOLOR.Tests
{
    /// <summary>Offline plans made through clsWorkSpace, as the plan editor makes them.</summary>
    static class Plans
    {
        /// <summary>A four-course bachelor plan; each discipline gets 36 lecture hours and the given control kinds
        /// (1 exam, 4 course project) in course 1, semester 1.</summary>
        public static clsWorkSpace Make(string file, params (string name, int[] controls)[] discs)
        {
            // The education level and 3.5 given here are repeated in the plan row below.
            var ws = new clsWorkSpace(true, (int)clsWorkSpace.DataBase.EducationLevel.Бакалавриат, 3.5f, "", "", "", true, null);
            var p = ws.plds.Планы.NewПланыRow();
            p.ИмяФайла = file; p.УчебныйГод = "2024-2025"; p.КодУровняОбразования = (int)clsWorkSpace.DataBase.EducationLevel.Бакалавриат;
            // Four courses with two semesters each; only semester 1 of course 1 receives hours.
            p.ТипГОСа = 3.5f; p.СеместровНаКурсе = 2; p.ЧислоКурсов = 4; p.ЧислоСессий = 0; p.КодФормыОбучения = 1; p.НомерВерсииПриложения = 40223;
            var g = ws.plds.ПланыНовыеГрафики.NewПланыНовыеГрафикиRow();
            g.КоличествоЧастейВНеделе = 1;
            ws.plds.ПланыНовыеГрафики.AddПланыНовыеГрафикиRow(g);
            p.КодГрафика = g.Код;
            ws.plds.Планы.AddПланыRow(p);
            var pp = ws.plds.ПараметрыПлана.NewПараметрыПланаRow();
            pp.КодПлана = p.Код; pp.ProfStdMode = 0;
            ws.plds.ПараметрыПлана.AddПараметрыПланаRow(pp);
            var vz = ws.plds.ВыбранныеВидыРабот.NewВыбранныеВидыРаботRow(); // lectures are a kind chosen for the plan
            vz.КодПлана = p.Код; vz.КодВидаРабот = 101;
            ws.plds.ВыбранныеВидыРабот.AddВыбранныеВидыРаботRow(vz);
            // The returned block's Код ties every discipline row to this block.
            var block = ws.AddNewBlock(0, p.Код, 0, 1, 2, false, 1000, "Б1", "Дисциплины", 1);
            foreach (var (name, controls) in discs)
            {
                var d = ws.plds.ПланыСтроки.NewПланыСтрокиRow();
                // The suffix is the table's row count plus one, taken before the add, so each
                // discipline in a call gets a different code. With no earlier rows, the first
                // would be Б1.О.1.
                d.КодПлана = p.Код; d.КодБлока = block.Код; d.Дисциплина = name; d.ДисциплинаКод = "Б1.О." + (ws.plds.ПланыСтроки.Count + 1);
                d.ТипОбъекта = 2; d.ВидОбъекта = 1; d.УровеньВложения = 1; d.СчитатьВПлане = true;
                ws.plds.ПланыСтроки.AddПланыСтрокиRow(d);
                // For ("Математика", {1, 4}) this loops over kinds 101, 1 and 4, giving quantities
                // 36, 1 and 1.
                foreach (int w in new[] { 101 }.Concat(controls))
                {
                    var h = ws.plds.ПланыНовыеЧасы.NewПланыНовыеЧасыRow();
                    h.КодОбъекта = d.Код; h.Курс = 1; h.Семестр = 1; h.КодВидаРаботы = w; h.КодТипаЧасов = 1; h.Количество = w == 101 ? 36 : 1;
                    ws.plds.ПланыНовыеЧасы.AddПланыНовыеЧасыRow(h);
                }
            }
            // The workspace is returned unsaved; callers save it themselves when a file is needed,
            // as PlanTabsTests.Load does.
            return ws;
        }
    }
}
