using System.Linq;
using SOLBEFEN;
using Xunit;

namespace DRANOLOR.Tests
{
    /// <summary>The competence list of a direction (frmAddObjects).</summary>
    public class CompetenceListTests
    {
        /// <summary>A competence without a number (beside numbered ones) has the list numbered in turn when it opens, so the order holds.</summary>
        [Fact]
        public void OpenedList_NumbersCompetencesInTurn()
        {
            var ws = Plans.Make("cmpt", ("Математика", new[] { 1 }));
            var oop = ws.plds.ООП.NewООПRow();
            oop.Шифр = "01.03.02"; oop.Название = "Математика";
            ws.plds.ООП.AddООПRow(oop);
            foreach (string code in new[] { "УК-1", "УК-2", "ОПК-1" })
            {
                var c = ws.plds.Компетенции.NewКомпетенцииRow();
                c.КодООП = oop.Код; c.ШифрКомпетенции = code;
                if (code != "ОПК-1") c.Номер = code == "УК-1" ? 1001 : 1002;
                ws.plds.Компетенции.AddКомпетенцииRow(c);
            }

            using (new frmAddObjects(ws, oop, 2)) { }
            Assert.Equal(new[] { 1, 2, 3 }, ws.plds.Компетенции.Select(c => c.Номер).ToArray());
        }
    }
}
