using System.Linq;
using DevExpress.XtraGrid;
using DevExpress.XtraGrid.Views.Grid;
using DRANOLOR.ucontrols;
using Xunit;

namespace DRANOLOR.Tests
{
    /// <summary>The state-attestation commissions tab (ucSpecComis in ГИА mode).</summary>
    public class SpecComisTests
    {
        /// <summary>Commissions of two types each show their member under their own type; a kind change changes the member.</summary>
        [Fact]
        public void CommissionsOfTwoTypesShowTheirMembers()
        {
            var ws = Plans.Make("gia", ("Математика", new[] { 1 }));
            var gia = ws.plds.ПланыСтроки.NewПланыСтрокиRow();
            gia.КодПлана = ws.PRow.Код; gia.Дисциплина = "Государственная итоговая аттестация"; gia.ТипОбъекта = 6;
            ws.plds.ПланыСтроки.AddПланыСтрокиRow(gia);
            ws.SetExtentionTable();
            var uc = new ucSpecComis();
            uc.FillData(ws, 0);
            uc.AddSpecComis(1);
            uc.AddSpecComis(2);
            var view = (GridView)uc.Controls.Find("gcSpecComis", true).OfType<GridControl>().Single().MainView;
            var rows = Enumerable.Range(0, view.DataRowCount).Select(i => view.GetDataRow(i)).OrderBy(r => r["Тип"]).ToList();
            Assert.Equal(new[] { 1, 2 }, rows.Select(r => (int)r["Тип"]).ToArray());
            Assert.All(rows, r => Assert.Equal("Член комиссии", r["Наименование"]));
            Assert.Equal("", ws.AddMemberGIA(1, 1, 59, 0, (SOLBEFEN.dsSOLBEFEN.ПланыРазбиенияRow)rows[0]));
            Assert.Equal(2, ws.plds.ПланыРазбиения.Count);
            Assert.Equal(59, rows[0]["КодВидаРаботы"]);
        }
    }
}
