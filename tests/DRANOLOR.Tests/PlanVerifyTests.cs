using System.Data;
using System.Linq;
using DRANOLOR.classes;
using Xunit;

namespace DRANOLOR.Tests
{
    public class PlanVerifyTests
    {
        /// <summary>The succession check (ucPreem, PreemstvennostRUP) compares an old and a new plan and logs the differences.</summary>
        [Fact]
        public void VerifyPlans_LogsDisciplineMissingInNewPlan()
        {
            var oldWs = Plans.Make("old", ("Математика", new[] { 1 }), ("Физика", new[] { 1 }));
            var newWs = Plans.Make("new", ("Математика", new[] { 1 }));
            var verify = new clsPlanVerify();

            Assert.False(verify.VerifyPlans(new clsPodstanovka(oldWs, newWs), new clsVerifyParam { Check_Graph = false }));
            var remarks = verify.Log.Rows.Cast<DataRow>().Select(r => r["Подстановка"] + ": " + r["Замечание"]).ToList();
            Assert.Contains(remarks, s => s.StartsWith("old => new: ") && s.Contains("'Физика' / отсутствует в новом плане"));
            Assert.DoesNotContain(remarks, s => s.Contains("отсутствует") && !s.Contains("'Физика'"));
            Assert.DoesNotContain(remarks, s => s.Contains("Ошибка"));
        }

        /// <summary>A block of the new plan only is named as missing in the old plan, and one of the old plan only as missing in the new.</summary>
        [Fact]
        public void VerifyPlans_NamesThePlanMissingTheBlock()
        {
            var oldWs = Plans.Make("old", ("Математика", new[] { 1 }));
            var newWs = Plans.Make("new", ("Математика", new[] { 1 }));
            oldWs.AddNewBlock(0, oldWs.PRow.Код, 0, 1, 2, false, 3000, "Б3", "ГИА", 3);
            newWs.AddNewBlock(0, newWs.PRow.Код, 0, 1, 2, false, 2000, "Б2", "Практики", 2);
            var verify = new clsPlanVerify();

            verify.VerifyPlans(new clsPodstanovka(oldWs, newWs), new clsVerifyParam { Check_Graph = false });
            var remarks = verify.Log.Rows.Cast<DataRow>().Select(r => (string)r["Замечание"]).ToList();
            Assert.Contains(remarks, s => s.Contains("в старом плане отсутствует блок 'Б2 Практики'"));
            Assert.Contains(remarks, s => s.Contains("в новом плане отсутствует блок 'Б3 ГИА'"));
        }
    }
}
