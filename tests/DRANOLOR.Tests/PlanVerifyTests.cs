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
    }
}
