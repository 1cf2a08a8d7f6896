using System.Data;
using System.Linq;
using System.Reflection;
using Xunit;

namespace DRANOLOR.Tests
{
    /// <summary>The plan list's merge of state exams into the thesis (ucPlans, "объединение гос.экзаменов и ВКР"), on a
    /// plan the command would have loaded from the database.</summary>
    public class GiaMergeTests
    {
        /// <summary>A plan with a thesis (ВидПрактики 15) and a state exam of 3 з.е. (16) among its ГИА rows: the thesis row
        /// is found and takes the exam's з.е.</summary>
        [Fact]
        public void StateExamMergedIntoTheThesis()
        {
            var ws = Plans.Make("gia_merge", ("Математика", new[] { 1 }));
            int Gia(string name, int kind)
            {
                var r = ws.plds.ПланыСтроки.NewПланыСтрокиRow();
                r.КодПлана = ws.PRow.Код; r.Дисциплина = name; r.ТипОбъекта = 6; r.ВидПрактики = kind;
                foreach (var c in new[] { "ТрудоемкостьКредитов", "ЗЕТфакт", "ЗЕТизучено", "ЧасовПоЗЕТ", "ЧасовПоПлану", "ЧасовИзучено", "ПодлежитИзучениюЧасов" })
                    r[c] = 0; // as the plan editor saves them
                ws.plds.ПланыСтроки.AddПланыСтрокиRow(r);
                return r.Код;
            }
            int vkr = Gia("Выполнение и защита выпускной квалификационной работы", 15);
            var h = ws.plds.ПланыНовыеЧасы.NewПланыНовыеЧасыRow();
            h.КодОбъекта = Gia("Подготовка к сдаче и сдача государственного экзамена", 16); h.Курс = 4; h.Семестр = 8;
            h.КодВидаРаботы = 50; h.КодТипаЧасов = 1; h.Количество = 3;
            ws.plds.ПланыНовыеЧасы.AddПланыНовыеЧасыRow(h);

            var res = new DataTable();
            res.Columns.Add("plan"); res.Columns.Add("errtext");
            var args = new object[] { ws, res };
            typeof(ucPlans).GetMethod("TranformPlan", BindingFlags.Instance | BindingFlags.NonPublic).Invoke(new ucPlans(), args);

            var said = res.Rows.Cast<DataRow>().Select(r => (string)r["errtext"]).ToList();
            Assert.DoesNotContain("Не удалось найти строку ВКР! Операция прервана", said);
            Assert.Equal(3f, ws.plds.ПланыНовыеЧасы.Single(r => r.RowState != DataRowState.Deleted && r.КодОбъекта == vkr && r.КодВидаРаботы == 50).Количество);
        }
    }
}
